/*
 * Exercises the pupil module against a fresh database per test: rows are added by filling the one
 * blank row from GetNovoAluno and saving it, then read back through GetAlunos or GetAluno, and
 * edits or deletions travel as changed DataSets passed to SalvaAluno or SalvaAlunos.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using Xunit;

namespace EscolaDados.Tests
{
	public class EscolaDadosTests
	{
		// Each test gets a folder of its own, holding only the schema that the first connection builds Escola.mdb from.
		private static EscolaDados NewModule()
		{
			// A Guid-named folder keeps each test's rows out of the other tests' counts and order.
			string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
			Directory.CreateDirectory(folder);
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Escola.sql"), Path.Combine(folder, "Escola.sql"));
			return new EscolaDados(folder);
		}

		private static void Add(EscolaDados module, string nome, string sobrenome)
		{
			// The new-pupil DataSet is expected to hold one blank row at index 0; the helper fills
			// only Nome and Sobrenome.
			DataSet ds = module.GetNovoAluno();
			ds.Tables["alunos"].Rows[0]["Nome"] = nome;
			ds.Tables["alunos"].Rows[0]["Sobrenome"] = sobrenome;
			module.SalvaAluno(ds);
		}

		private static string[] Nomes(DataSet ds)
		{
			return ds.Tables["alunos"].Rows.Cast<DataRow>().Select(r => (string)r["Nome"]).ToArray();
		}

		[Fact]
		public void GetAlunosOrdersByIdOrByTheColumnNamed()
		{
			EscolaDados module = NewModule();
			Add(module, "Zeca", "Alves");
			Add(module, "Ana", "Borges");

			// Zeca is saved before Ana, so Zeca, Ana is the unsorted (ID) order, and sorting by
			// Nome gives Ana, Zeca.
			Assert.Equal(new[] { "Zeca", "Ana" }, Nomes(module.GetAlunos()));
			Assert.Equal(new[] { "Ana", "Zeca" }, Nomes(module.GetAlunos("Nome")));
		}

		[Fact]
		public void GetAlunosRefusesANameThatIsNoColumnAndRunsNoneOfIt()
		{
			EscolaDados module = NewModule();
			Add(module, "Ana", "Borges");

			// A name that is not a column must throw; the row count below shows the table and its
			// row survived, so none of the text ran.
			Assert.ThrowsAny<Exception>(() => module.GetAlunos("Nome]; drop table alunos; --"));
			Assert.ThrowsAny<Exception>(() => module.GetAlunos(null));
			Assert.Single(module.GetAlunos().Tables["alunos"].Rows);
		}

		[Fact]
		public void GetAlunoBringsOneRowWithAllItsColumns()
		{
			EscolaDados module = NewModule();
			Add(module, "Ana", "Borges");
			Add(module, "Zeca", "Alves");
			// Sorted by Nome the list is Ana, Zeca, so Rows[1] yields Zeca's ID.
			int id = Convert.ToInt32(module.GetAlunos("Nome").Tables["alunos"].Rows[1]["ID"]);

			DataTable aluno = module.GetAluno(id).Tables["alunos"];

			Assert.Single(aluno.Rows);
			Assert.Equal("Zeca", aluno.Rows[0]["Nome"]);
			Assert.Equal(new[] { "ID", "Nome", "Sobrenome", "Endereco", "Complemento", "Cidade", "Cep", "Pais", "Notas" },
				aluno.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray());
		}

		[Fact]
		public void NovoAlunoSavedGetsAnIdAndIsListed()
		{
			EscolaDados module = NewModule();
			DataSet ds = module.GetNovoAluno();
			DataRow row = ds.Tables["alunos"].Rows[0];
			row["Nome"] = "Ana";
			row["Cidade"] = "Recife";

			module.SalvaAluno(ds);

			DataRow listed = module.GetAlunos().Tables["alunos"].Rows.Cast<DataRow>().Single();
			Assert.Equal("Ana", listed["Nome"]);
			Assert.Equal("Recife", module.GetAluno(Convert.ToInt32(listed["ID"])).Tables["alunos"].Rows[0]["Cidade"]);
		}

		[Fact]
		public void AlunoChangedAndSavedIsChanged()
		{
			EscolaDados module = NewModule();
			Add(module, "Ana", "Borges");
			Add(module, "Zeca", "Alves");
			// Rows[0] of the default order is Ana, who was saved first.
			int id = Convert.ToInt32(module.GetAlunos().Tables["alunos"].Rows[0]["ID"]);
			DataSet ds = module.GetAluno(id);
			ds.Tables["alunos"].Rows[0]["Sobrenome"] = "Lima";

			module.SalvaAluno(ds);

			Assert.Equal("Lima", module.GetAluno(id).Tables["alunos"].Rows[0]["Sobrenome"]);
			// Zeca's row still holds Alves, so only the edited row was written.
			Assert.Equal("Alves", module.GetAlunos().Tables["alunos"].Rows[1]["Sobrenome"]);
		}

		[Fact]
		public void AlunoDeletedFromTheListAndSavedIsGone()
		{
			EscolaDados module = NewModule();
			Add(module, "Ana", "Borges");
			Add(module, "Zeca", "Alves");
			DataSet lista = module.GetAlunos();
			// Delete only marks the row in the DataSet; the database loses it when SalvaAlunos
			// writes the change.
			lista.Tables["alunos"].Rows[0].Delete();

			module.SalvaAlunos(lista);

			Assert.Equal(new[] { "Zeca" }, Nomes(module.GetAlunos()));
		}
	}
}
