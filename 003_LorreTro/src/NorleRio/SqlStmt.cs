using System;
using System.Data.SqlServerCe;

namespace NorleRio
{
    /// <summary>
    /// Wraps one SqlCeCommand and one open reader; Execute replaces the previous reader, so only
    /// one result set can be read at a time.
    /// </summary>
    public class SqlStmt
    {
        SqlCeCommand cmd;			/* Command to perform */
        SqlCeDataReader rdr;	/* Data Reader for fetching */

        /// <summary>
        /// False at the end of the rows, and when the last Execute failed.
        /// </summary>
        public bool Read()
        {
            return rdr != null && rdr.Read();
        }

        public SqlCeDataReader reader
        {
            get { return rdr; }
        }

        /// <summary>
        /// Returns an empty string for a NULL column; the TrimEnd call with an empty char array
        /// strips trailing white space, so padded fixed-width values come back without padding.
        /// </summary>
        public string fetch(string colName)
        {
            string val = "";

            int index = rdr.GetOrdinal(colName);

            if(!rdr.IsDBNull(index))
                val = rdr.GetString(index).TrimEnd(new char[] { });

            return val;
        }

        /// <summary>
        /// Same as fetch but keeps trailing spaces, for values where padding matters.
        /// </summary>
        public string fetchFull(string colName)
        {
            string val = "";

            int index = rdr.GetOrdinal(colName);

            if (!rdr.IsDBNull(index))
                val = rdr.GetString(index);

            return val;
        }

        /// <summary>
        /// Copies column bytes into b starting at b[start]; returns the count copied, or 0 for
        /// NULL.
        /// </summary>
        public long fetchBinary(string colName, byte[] b, int start, int len)
        {
            int index = rdr.GetOrdinal(colName);

            if (!rdr.IsDBNull(index))
                return rdr.GetBytes(index, 0L, b, start, len);

            return 0L;
        }
        public Boolean IsDBNull(string colName)
        {

            int index = rdr.GetOrdinal(colName);
            return rdr.IsDBNull(index);
        }

        /// <summary>
        /// A NULL date comes back as 1 January 1980 rather than throwing, so callers must treat
        /// that date as "no value".
        /// </summary>
        public DateTime fetchDateTime(string colName)
        {
            int index = rdr.GetOrdinal(colName);
			if(rdr.IsDBNull(index))
			{
				return new DateTime(1980, 1, 1);
			}
			return rdr.GetDateTime(index);
        }

        /// <summary>
        /// No NULL check here or in fetchInt; a NULL column throws from the reader.
        /// </summary>
        public double fetchDouble(string colName)
        {
            int index = rdr.GetOrdinal(colName);

            return rdr.GetDouble(index);
        }

        public Int32 fetchInt(string colName)
        {
            int index = rdr.GetOrdinal(colName);

            return rdr.GetInt32(index);
        }

        public bool fetchBool(string colName)
        {
            int index = rdr.GetOrdinal(colName);

            if (rdr.IsDBNull(index))
                return false;

            return rdr.GetBoolean(index);
        }

        /*********************************************************
         *	Name		:	Execute()
         *
         *	Parameter	: 	selectStr - select statement to 
         *									execute
         *
         *	Desc		:	Runs selectStr as a Reader Query.
         ********************************************************/
        public void Execute(string selectStr)
        {
            // Closing the old reader first is required before reusing cmd for a new query.
            SqlCeConnection conn = null;
            /* Close any previous reader */
            if (rdr != null)
            {
                rdr.Close();
                rdr = null;
            }
            /* Now build command */
            try
            {
                conn = DbFunc.CreateConnection();
                if (cmd == null)
                {
                    cmd = new SqlCeCommand(selectStr, conn);
                }
                else
                {
                    /* Command previously built, assign text */
                    cmd.CommandText = selectStr;
                }
                rdr = cmd.ExecuteReader();
            }
            catch (Exception ex)
            {
                // On failure the command and connection are dropped so the next Execute builds a
                // fresh command; the error is shown, and rdr stays null, so Read returns false.
                if (cmd != null)
                {
                    cmd.Dispose();
                    cmd = null;
                }
                if (conn != null)
                {
                    conn.Close();
                    conn.Dispose();
                    conn = null;
                }
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
        }



        /*********************************************************
         *	Name		:	ExecuteNonQuery()
         *
         *	Parameter	: 	cmdStr - command string to use
         *
         *	Desc		:	runs cmdStr as non reader query to the
         *					local copy of the database.
         ********************************************************/
        public int ExecuteNonQuery(string cmdStr)
        {
			// Returns 0 when the statement fails, which callers cannot tell apart from zero
			// affected rows.
			int rowsRetrieved = 0;
			// A command of its own, so the command held for an open reader stays.
			SqlCeCommand cmd = null;
			try
			{
                SqlCeConnection conn = DbFunc.CreateConnection();
                cmd = new SqlCeCommand(cmdStr, conn);

				rowsRetrieved = cmd.ExecuteNonQuery();
			}
			catch (Exception ex)
			{
                System.Windows.Forms.MessageBox.Show(ex.Message);
			}
			finally
			{
				if(cmd != null)
				{
					cmd.Dispose();
				}
				cmd = null;
                
            }
            return rowsRetrieved;
        }
        public int ExecuteScalar(string cmdStr)
        {
            int result = 0;
            SqlCeCommand cmd = null;
            try
            {
                SqlCeConnection conn = DbFunc.CreateConnection();
                cmd = new SqlCeCommand(cmdStr, conn);

                // The cast needs the first column to be an Int32; a NULL or other type throws and
                // is reported, returning 0.
                result = (int)cmd.ExecuteScalar();
            }
            catch (Exception ex)
            {
                System.Windows.Forms.MessageBox.Show(ex.Message);
            }
            finally
            {
                if (cmd != null)
                {
                    cmd.Dispose();
                }
                cmd = null;

            }
            return result;
        }

        /// <summary>
        /// Reader is closed before its command is disposed.
        /// </summary>
        public void Close()
        {
            if (rdr != null)
            {
                rdr.Close();
                rdr = null;
            }
            if (cmd != null)
            {
                cmd.Dispose();
                cmd = null;
            }
        }
    }
}
