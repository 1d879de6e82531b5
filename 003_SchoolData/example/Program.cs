using System;
using System.Data;

namespace SchoolData.Example
{
	// Adds the pupil given, then prints every pupil, one a line: firstname lastname [sortfield]
	public static class Program
	{
		public static void Main(string[] args)
		{
			SchoolData school = new SchoolData(AppDomain.CurrentDomain.BaseDirectory);
			DataSet pupil = school.GetNewPupil();
			pupil.Tables["pupils"].Rows[0]["firstname"] = args[0];
			pupil.Tables["pupils"].Rows[0]["lastname"] = args[1];
			school.SavePupil(pupil);
			foreach (DataRow row in school.GetPupils(args.Length > 2 ? args[2] : null).Tables["pupils"].Rows)
			{
				Console.WriteLine(row["id"] + " " + row["firstname"] + " " + row["lastname"]);
			}
		}
	}
}
