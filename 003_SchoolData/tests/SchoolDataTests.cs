/*
 * Checks the pupil module's listing, sort handling, single-row fetch, insert, update and delete,
 * each against its own fresh database. NewSchool seeds pupils from "first last" strings through
 * the same GetNewPupil and SavePupil path that the insert test uses. The default listing, sorted
 * by lastname, supplies the IDs the other tests work on.
 */
using System;
using System.Data;
using System.IO;
using System.Linq;
using Xunit;

namespace SchoolData.Tests
{
	public class SchoolDataTests
	{
		// Each test gets a folder of its own, holding only the schema that the first connection builds school.mdb from.
		private static SchoolData NewSchool(params string[] pupils)
		{
			string folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString());
			Directory.CreateDirectory(folder);
			File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "school.sql"), Path.Combine(folder, "school.sql"));
			SchoolData school = new SchoolData(folder);
			foreach (string pupil in pupils)
			{
				DataSet ds = school.GetNewPupil();
				// Each string must hold a space, since Split(' ')[1] throws otherwise; only the
				// first two words are used.
				ds.Tables["pupils"].Rows[0]["firstname"] = pupil.Split(' ')[0];
				ds.Tables["pupils"].Rows[0]["lastname"] = pupil.Split(' ')[1];
				school.SavePupil(ds);
			}
			return school;
		}

		private static string[] Names(DataSet ds)
		{
			return ds.Tables["pupils"].Rows.Cast<DataRow>().Select(r => r["firstname"] + " " + r["lastname"]).ToArray();
		}

		private static int FirstId(SchoolData school)
		{
			// With the default lastname order, this is the pupil whose lastname sorts first, e.g.
			// Bruno Alves before Ana Souza.
			return Convert.ToInt32(school.GetPupils().Tables["pupils"].Rows[0]["id"]);
		}

		[Fact]
		public void GetPupilsOrdersByLastnameAndFallsBackToItForNullOrAnUnsafeSort()
		{
			SchoolData school = NewSchool("Ana Souza", "Bruno Alves");
			string[] byLastname = { "Bruno Alves", "Ana Souza" };

			Assert.Equal(byLastname, Names(school.GetPupils()));
			Assert.Equal(byLastname, Names(school.GetPupils(null)));
			// A sort that is not a valid column list falls back to lastname; the plain call after
			// it shows both pupils still exist, so the text was not run.
			Assert.Equal(byLastname, Names(school.GetPupils("lastname; drop table pupils")));
			Assert.Equal(byLastname, Names(school.GetPupils()));
		}

		[Fact]
		public void GetPupilsOrdersByAValidSortOfTwoColumns()
		{
			SchoolData school = NewSchool("Carla Alves", "Ana Souza", "Bruno Alves");

			// Descending lastname puts Souza first; the two Alves rows then tie, and firstname
			// breaks the tie, Bruno before Carla.
			Assert.Equal(new[] { "Ana Souza", "Bruno Alves", "Carla Alves" }, Names(school.GetPupils("lastname desc, firstname")));
		}

		[Fact]
		public void GetPupilBringsOneRowWithAllItsColumns()
		{
			SchoolData school = NewSchool("Ana Souza", "Bruno Alves");

			DataTable pupil = school.GetPupil(FirstId(school)).Tables["pupils"];

			Assert.Equal(new[] { "Bruno Alves" }, Names(pupil.DataSet));
			Assert.Equal(new[] { "id", "firstname", "lastname" }, pupil.Columns.Cast<DataColumn>().Select(c => c.ColumnName).ToArray());
		}

		[Fact]
		public void NewPupilSavedGetsAnIdAndIsListed()
		{
			SchoolData school = NewSchool();
			DataSet ds = school.GetNewPupil();
			ds.Tables["pupils"].Rows[0]["firstname"] = "Ana";
			ds.Tables["pupils"].Rows[0]["lastname"] = "Souza";

			school.SavePupil(ds);

			Assert.Equal(new[] { "Ana Souza" }, Names(school.GetPupil(FirstId(school))));
		}

		[Fact]
		public void PupilChangedAndSavedIsChanged()
		{
			SchoolData school = NewSchool("Ana Souza", "Bruno Alves");
			int id = FirstId(school);
			DataSet ds = school.GetPupil(id);
			ds.Tables["pupils"].Rows[0]["firstname"] = "Beto";

			school.SavePupil(ds);

			// Beto Alves keeps first place because the order is by lastname, and Ana Souza is
			// untouched.
			Assert.Equal(new[] { "Beto Alves", "Ana Souza" }, Names(school.GetPupils()));
		}

		[Fact]
		public void PupilDeletedFromTheListAndSavedIsGone()
		{
			SchoolData school = NewSchool("Ana Souza", "Bruno Alves");
			DataSet pupils = school.GetPupils();
			// Rows[0] is Bruno Alves in lastname order, so Ana Souza is the one left.
			pupils.Tables["pupils"].Rows[0].Delete();

			school.SavePupils(pupils);

			Assert.Equal(new[] { "Ana Souza" }, Names(school.GetPupils()));
		}
	}
}
