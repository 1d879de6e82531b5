/*
 * Reads and writes the alunos table of an Access file named Escola.mdb, inside a folder given to
 * the constructor, through OLE DB. Each public method gets a fresh connection from GetConnection
 * and closes and disposes it in a finally block, so no connection is shared between calls. The
 * read methods fill a DataSet whose table is named alunos. The save methods expect a table of that
 * same name and push its pending changes. Constructing an instance also stores it in the static
 * DataModule field.
 */
using System;
using System.Data;

namespace EscolaDados {
    
    public class EscolaDados {
        
        private string mCaminhoDados;
        /// <summary>
        /// The connection is returned unopened; the adapter's Fill and Update open and close it
        /// themselves.
        /// </summary>
        private System.Data.OleDb.OleDbConnection GetConnection() {
            return new System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + mCaminhoDados + "\\Escola.mdb");
        }
        public System.Data.DataSet GetAlunos() {
            return this.GetAlunos("ID");
        }
        public System.Data.DataSet GetAlunos(string campoOrdem) {
            System.Data.OleDb.OleDbConnection cn = this.GetConnection();
            try {
                System.Data.DataSet ds = new System.Data.DataSet();
                // The field name is wrapped in brackets and any closing bracket is doubled, so
                // "Nome" becomes "[Nome]" and "a]b" becomes "[a]]b]"; null becomes "[]".
                string campoSeguro = "[" + (campoOrdem ?? string.Empty).Replace("]", "]]") + "]";
                string strSQL = "select Nome,Sobrenome,id from alunos order by " + campoSeguro;
                System.Data.OleDb.OleDbDataAdapter da = new System.Data.OleDb.OleDbDataAdapter(strSQL, cn);
                try {
                    da.Fill(ds, "alunos");
                }
                finally {
                    da.Dispose();
                }
                return ds;
            }
            finally {
                cn.Close();
                cn.Dispose();
            }
        }
        public System.Data.DataSet GetAluno(int id) {
            System.Data.OleDb.OleDbConnection cn = this.GetConnection();
            try {
                string strSQL = "Select * from alunos where id = " + id.ToString();
                System.Data.OleDb.OleDbDataAdapter da = new System.Data.OleDb.OleDbDataAdapter(strSQL, cn);
                System.Data.DataSet ds = new System.Data.DataSet();
                try {
                    da.Fill(ds, "alunos");
                }
                finally {
                    da.Dispose();
                }
                return ds;
            }
            finally {
                cn.Close();
                cn.Dispose();
            }
        }
        public System.Data.DataSet GetNovoAluno() {
            System.Data.OleDb.OleDbConnection cn = this.GetConnection();
            try {
                // Id -1 returns the table's columns and, unless such an id exists, no rows.
                string strSQL = "Select * from alunos where id = -1";
                System.Data.OleDb.OleDbDataAdapter da = new System.Data.OleDb.OleDbDataAdapter(strSQL, cn);
                System.Data.DataSet ds = new System.Data.DataSet();
                try {
                    da.Fill(ds, "alunos");
                    // The blank row is in the Added state, so passing this set to SalvaAluno
                    // inserts it.
                    System.Data.DataRow dr = ds.Tables[0].NewRow();
                    ds.Tables[0].Rows.Add(dr);
                }
                finally {
                    da.Dispose();
                }
                return ds;
            }
            finally {
                cn.Close();
                cn.Dispose();
            }
        }
        public void SalvaAlunos(System.Data.DataSet ds) {
            System.Data.OleDb.OleDbConnection cn = this.GetConnection();
            try {
                // The command builder derives its INSERT, UPDATE and DELETE statements from this
                // select, so only Nome, Sobrenome and id are written, and id must identify the
                // row.
                string strSQL = "select Nome,Sobrenome,id from alunos";
                System.Data.OleDb.OleDbDataAdapter da = new System.Data.OleDb.OleDbDataAdapter(strSQL, cn);
                try {
                    // Creating the builder attaches it to the adapter, which is what lets Update
                    // run without hand-written commands.
                    System.Data.OleDb.OleDbCommandBuilder cmdBuilder = new System.Data.OleDb.OleDbCommandBuilder(da);
                    if (ds.HasChanges()) {
                        da.Update(ds, "alunos");
                        // This accepts changes in every table of the set, not only alunos.
                        ds.AcceptChanges();
                    }
                }
                finally {
                    da.Dispose();
                }
            }
            finally {
                cn.Close();
                cn.Dispose();
            }
        }
        public void SalvaAluno(System.Data.DataSet ds) {
            System.Data.OleDb.OleDbConnection cn = this.GetConnection();
            try {
                // Selecting every column lets the generated commands write all fields of the row.
                string strSQL = "Select * from alunos";
                System.Data.OleDb.OleDbDataAdapter da = new System.Data.OleDb.OleDbDataAdapter(strSQL, cn);
                try {
                    System.Data.OleDb.OleDbCommandBuilder cmdBuilder = new System.Data.OleDb.OleDbCommandBuilder(da);
                    if (ds.HasChanges()) {
                        da.Update(ds, "alunos");
                        ds.AcceptChanges();
                    }
                }
                finally {
                    da.Dispose();
                }
            }
            finally {
                cn.Close();
                cn.Dispose();
            }
        }
        
        /// <summary>
        /// Holds whichever instance was constructed last.
        /// </summary>
        public static EscolaDados DataModule;
        public EscolaDados(string sDatapath) {
            mCaminhoDados = sDatapath;
            DataModule = this;
        }
    }
}
