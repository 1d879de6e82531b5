create table pupils (
  id integer primary key autoincrement,
  firstname text,
  lastname text
);
