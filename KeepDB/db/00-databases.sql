-- The databases: ESSystem holds the system tables, ESApp is the one application's database.
create database if not exists ESSystem character set utf8mb4;
create database if not exists ESApp character set utf8mb4;
