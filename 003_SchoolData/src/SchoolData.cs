/*
 * Reads and writes rows of the pupils table in a Jet database file named school.mdb, in the folder
 * passed to the constructor. Each method opens its own connection, fills or updates a DataSet
 * table named "pupils", and disposes the connection when done. Callers edit the DataSets that the
 * read methods return and pass them back to SavePupils or SavePupil.
 */
using System.Data;
using System.Data.OleDb;
using System.Text.RegularExpressions;

namespace SchoolData
{
	public class SchoolData
	{
		private string mDataPath;

		public static SchoolData DataModule;

		/// <summary>
		/// Matches a comma-separated list of identifiers, each optionally followed by asc or desc,
		/// such as "lastname desc, firstname". Any other text fails.
		/// </summary>
		private static readonly Regex SortFieldPattern = new Regex(
			@"^\s*[A-Za-z_]\w*(\s+(asc|desc))?\s*(,\s*[A-Za-z_]\w*(\s+(asc|desc))?\s*)*$",
			RegexOptions.IgnoreCase);

		private OleDbConnection GetConnection()
		{
			return new OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mDataPath + "\\school.mdb");
		}

		private static bool IsSafeSortField(string sortfield)
		{
			return sortfield != null && SortFieldPattern.IsMatch(sortfield);
		}

		public DataSet GetPupils()
		{
			return GetPupils("lastname");
		}

		public DataSet GetPupils(string sortfield)
		{
			// Sort text that fails the pattern, including null, is replaced by lastname before it
			// is appended to the query.
			if (!IsSafeSortField(sortfield))
			{
				sortfield = "lastname";
			}
			using (OleDbConnection connection = GetConnection())
			{
				DataSet result = new DataSet();
				string sql = "select firstname,lastname,id from pupils order by " + sortfield;
				using (OleDbDataAdapter adapter = new OleDbDataAdapter(sql, connection))
				{
					adapter.Fill(result, "pupils");
				}
				return result;
			}
		}

		public DataSet GetPupil(int id)
		{
			using (OleDbConnection connection = GetConnection())
			{
				string sql = "Select * from pupils where id = " + id.ToString();
				OleDbDataAdapter adapter = new OleDbDataAdapter(sql, connection);
				DataSet result = new DataSet();
				using (adapter)
				{
					adapter.Fill(result, "pupils");
				}
				return result;
			}
		}

		public DataSet GetNewPupil()
		{
			using (OleDbConnection connection = GetConnection())
			{
				// No row has id -1, so this yields an empty table with the pupils columns, and a
				// blank row is then added for the caller to fill in.
				string sql = "Select * from pupils where id = -1";
				OleDbDataAdapter adapter = new OleDbDataAdapter(sql, connection);
				DataSet result = new DataSet();
				using (adapter)
				{
					adapter.Fill(result, "pupils");
					DataRow dr = result.Tables[0].NewRow();
					result.Tables[0].Rows.Add(dr);
				}
				return result;
			}
		}

		public void SavePupils(DataSet ds)
		{
			using (OleDbConnection connection = GetConnection())
			{
				string sql = "select firstname,lastname,id from pupils";
				using (OleDbDataAdapter adapter = new OleDbDataAdapter(sql, connection))
				{
					// The builder attaches to the adapter and derives the insert, update and
					// delete commands that Update runs from this select.
					OleDbCommandBuilder cmb = new OleDbCommandBuilder(adapter);
					if (ds.HasChanges())
					{
						adapter.Update(ds, "pupils");
						ds.AcceptChanges();
					}
				}
			}
		}

		public void SavePupil(DataSet ds)
		{
			using (OleDbConnection connection = GetConnection())
			{
				string sql = "Select * from pupils";
				using (OleDbDataAdapter adapter = new OleDbDataAdapter(sql, connection))
				{
					OleDbCommandBuilder cmb = new OleDbCommandBuilder(adapter);
					if (ds.HasChanges())
					{
						adapter.Update(ds, "pupils");
						ds.AcceptChanges();
					}
				}
			}
		}

		public SchoolData(string sDatapath)
		{
			mDataPath = sDatapath;
			// Each construction overwrites this static field, so it holds the most recently
			// created instance.
			DataModule = this;
		}

	}
}
