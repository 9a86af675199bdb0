-- Test and try-out data for SQLDigger on MariaDB: a login, a database with a view, a procedure,
-- a function, tables with columns and a trigger, an event (a server job), and an empty database.
CREATE USER IF NOT EXISTS 'digger'@'localhost' IDENTIFIED BY 'digger';
CREATE USER IF NOT EXISTS 'digger'@'127.0.0.1' IDENTIFIED BY 'digger';
DROP DATABASE IF EXISTS digger_shop;
DROP DATABASE IF EXISTS digger_empty;
CREATE DATABASE digger_shop;
CREATE DATABASE digger_empty;
GRANT ALL ON digger_shop.* TO 'digger'@'localhost', 'digger'@'127.0.0.1';
GRANT ALL ON digger_empty.* TO 'digger'@'localhost', 'digger'@'127.0.0.1';
USE digger_shop;
CREATE TABLE customers (customer_id INT PRIMARY KEY, customer_name VARCHAR(80), order_total DECIMAL(10,2) DEFAULT 0);
CREATE TABLE orders (order_id INT PRIMARY KEY, customer_id INT, amount DECIMAL(10,2));
CREATE DEFINER = 'digger'@'localhost' VIEW customer_orders AS
  SELECT c.customer_name, o.amount FROM customers c JOIN orders o ON o.customer_id = c.customer_id;
CREATE DEFINER = 'digger'@'localhost' VIEW big_orders AS SELECT order_id FROM orders WHERE amount > 1000;
DELIMITER //
CREATE DEFINER = 'digger'@'localhost' PROCEDURE order_report(IN p_customer INT)
BEGIN
  SELECT order_id, amount
  FROM orders
  WHERE customer_id = p_customer;
END//
CREATE DEFINER = 'digger'@'localhost' FUNCTION customer_total(p_customer INT) RETURNS DECIMAL(10,2) READS SQL DATA
  RETURN (SELECT SUM(amount) FROM orders WHERE customer_id = p_customer)//
CREATE DEFINER = 'digger'@'localhost' TRIGGER orders_total AFTER INSERT ON orders FOR EACH ROW
  UPDATE customers SET order_total = order_total + NEW.amount WHERE customer_id = NEW.customer_id//
CREATE DEFINER = 'digger'@'localhost' EVENT purge_orders ON SCHEDULE EVERY 1 DAY DISABLE
  DO DELETE FROM orders WHERE amount = 0//
DELIMITER ;
