CREATE DATABASE dbtbi;
USE dbtbi;
CREATE TABLE accounts (id INT AUTO_INCREMENT PRIMARY KEY, username VARCHAR(50) BINARY NOT NULL UNIQUE, password VARCHAR(50) BINARY NOT NULL,
  user_type ENUM('Administrator', 'User') NOT NULL);
CREATE TABLE students (id INT AUTO_INCREMENT PRIMARY KEY, IDNO VARCHAR(20) NOT NULL UNIQUE, FNAME VARCHAR(50) NOT NULL,
  LNAME VARCHAR(50) NOT NULL, GRADE INT NOT NULL);
CREATE TABLE teachers (id INT AUTO_INCREMENT PRIMARY KEY, name VARCHAR(100) NOT NULL, department VARCHAR(100) NOT NULL);
CREATE TABLE schedules (id INT AUTO_INCREMENT PRIMARY KEY, teacher_id INT NOT NULL REFERENCES teachers (id),
  subject VARCHAR(100) NOT NULL, semester VARCHAR(20) NOT NULL, sy VARCHAR(20) NOT NULL, schedule VARCHAR(100) NOT NULL,
  units INT NOT NULL, grade INT NOT NULL);
CREATE TABLE questions (id INT AUTO_INCREMENT PRIMARY KEY, question VARCHAR(255) NOT NULL);
CREATE TABLE evaluations (id INT AUTO_INCREMENT PRIMARY KEY, IDNO VARCHAR(20) NOT NULL, sched_id INT NOT NULL REFERENCES schedules (id),
  quest_id INT NOT NULL REFERENCES questions (id), rating TINYINT NOT NULL CHECK (rating BETWEEN 1 AND 5));
INSERT INTO accounts (username, password, user_type) VALUES ('admin', 'admin', 'Administrator');
INSERT INTO questions (question) VALUES ('Explains the lessons clearly.'), ('Comes to class prepared and on time.'),
  ('Treats students fairly and with respect.'), ('Answers questions and gives help when asked.');
