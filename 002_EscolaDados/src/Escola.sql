create table alunos (
  ID integer primary key autoincrement,
  Nome text,
  Sobrenome text,
  Endereco text,
  Complemento text,
  Cidade text,
  Cep text,
  Pais text,
  Notas text
);
