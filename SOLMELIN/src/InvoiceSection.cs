/*
 * Represents one section of an invoice and moves it to and from the database through stored
 * procedures. GetInvoiceDetails reads invoice detail rows into a new list and returns it without
 * storing it on InvoiceDetails. AddUpdate writes the section and takes its database ID from an
 * output parameter, and Delete removes the section by ID. Each method opens and disposes its own
 * connection, so they can run in any order, but Delete acts on whatever ID holds, as set by
 * AddUpdate or by the caller.
 */
using System;
using System.Collections.Generic;

namespace SOLMELIN
{
    public class InvoiceSection
    {
        public int ID         { get; set; }
        public int InvoiceHeaderID { get; set; }
        public string Description  { get; set; }
        public string Notes      { get; set; }
        public DateTime LastUpdatedTime { get; set; }
        public string   LastUpdatedUser { get; set; }

        /// <summary>
        /// None of the methods in this class fill this list, and GetInvoiceDetails returns its rows
        /// separately.
        /// </summary>
        public List<InvoiceDetail> InvoiceDetails { get; set; }

        public List<InvoiceDetail> GetInvoiceDetails(string pConn, int pInvoiceSectionID)
        {
            List<InvoiceDetail> _InvoiceDetails = new List<InvoiceDetail>();

            var connection = new System.Data.SqlClient.SqlConnection(pConn);

            var command = connection.CreateCommand();

            command.Parameters.Add("@InvoiceHeaderID", System.Data.SqlDbType.Int).Value = pInvoiceSectionID;

            command.CommandText = "uspGetInvoiceDetails";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {

                connection.Open();

                System.Data.SqlClient.SqlDataReader sqlReader = command.ExecuteReader();

                // Every row becomes a new InvoiceDetail, and NULL columns leave that property at
                // its default, for example 0 for amounts and false for the tax flag.
                while (sqlReader.Read())
                {
                    InvoiceDetail _InvoiceDetail = new InvoiceDetail();

                    if (!sqlReader.IsDBNull(0)) _InvoiceDetail.ID = sqlReader.GetInt32(0);
                    if (!sqlReader.IsDBNull(1)) _InvoiceDetail.InvoiceSectionID = sqlReader.GetInt32(1);
                    if (!sqlReader.IsDBNull(2)) _InvoiceDetail.TransactionDate = sqlReader.GetDateTime(2);
                    if (!sqlReader.IsDBNull(3)) _InvoiceDetail.Description1 = sqlReader.GetString(3);
                    if (!sqlReader.IsDBNull(4)) _InvoiceDetail.Description2 = sqlReader.GetString(4);
                    // Columns 5 to 13 are read with GetDecimal, so the result set must supply
                    // numeric types there.
                    if (!sqlReader.IsDBNull(5)) _InvoiceDetail.UnitPrice = sqlReader.GetDecimal(5);
                    if (!sqlReader.IsDBNull(6)) _InvoiceDetail.Quantity = sqlReader.GetDecimal(6);
                    if (!sqlReader.IsDBNull(7)) _InvoiceDetail.VATRate = sqlReader.GetDecimal(7);
                    if (!sqlReader.IsDBNull(8)) _InvoiceDetail.ValueNet = sqlReader.GetDecimal(8);
                    if (!sqlReader.IsDBNull(9)) _InvoiceDetail.ValueVAT = sqlReader.GetDecimal(9);
                    if (!sqlReader.IsDBNull(10)) _InvoiceDetail.ValueGross = sqlReader.GetDecimal(10);
                    if (!sqlReader.IsDBNull(11)) _InvoiceDetail.BaseCurrencyValueNet = sqlReader.GetDecimal(11);
                    if (!sqlReader.IsDBNull(12)) _InvoiceDetail.BaseCurrencyValueVAT = sqlReader.GetDecimal(12);
                    if (!sqlReader.IsDBNull(13)) _InvoiceDetail.BaseCurrencyValueGross = sqlReader.GetDecimal(13);
                    // Read from a bit column. It records whether UnitPrice already includes tax.
                    if (!sqlReader.IsDBNull(14)) _InvoiceDetail.TaxIncludedInUnitPrice = sqlReader.GetBoolean(14);
                    if (!sqlReader.IsDBNull(15)) _InvoiceDetail.LastUpdatedTime = sqlReader.GetDateTime(15);
                    if (!sqlReader.IsDBNull(16)) _InvoiceDetail.LastUpdatedUser = sqlReader.GetString(16);

                    _InvoiceDetails.Add(_InvoiceDetail);
                }

                sqlReader.Close();
            }
            catch (System.Exception ex)
            {
                throw;
            }
            finally
            {
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            return _InvoiceDetails;

        }

        public bool AddUpdate(string pConn, string pUserID)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();

            command.CommandType = System.Data.CommandType.StoredProcedure;
            command.CommandText = "uspUpdateInvoiceSection";

            command.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = this.ID;
            command.Parameters.Add("@InvoiceHeaderID", System.Data.SqlDbType.Int).Value = this.InvoiceHeaderID;
            // The sizes 255 and 2048 are the most characters the parameters send for Description
            // and Notes.
            command.Parameters.Add("@Description", System.Data.SqlDbType.NVarChar, 255).Value = this.Description;
            command.Parameters.Add("@Notes", System.Data.SqlDbType.NVarChar, 2048).Value = this.Notes;
            command.Parameters.Add("@UserID", System.Data.SqlDbType.NVarChar, 50).Value = pUserID;

            var outputId = command.Parameters.Add("@OutID", System.Data.SqlDbType.Int);
            outputId.Direction = System.Data.ParameterDirection.Output;

            try
            {
                connection.Open();
                command.ExecuteNonQuery();

                // Convert.ToInt32 throws if the procedure leaves @OutID NULL, and ID then keeps
                // its previous value.
                ID = Convert.ToInt32(command.Parameters["@OutID"].Value);

            }
            catch (System.Exception ex)
            {
                throw;
            }
            finally
            {
                connection.Close();
                connection.Dispose();
                connection = null;
                command.Dispose();
                command = null;
            }

            return true;

        }
        /// <summary>
        /// Deletes by the section's own ID, so an unsaved section still holding 0 sends 0. It
        /// returns true or throws.
        /// </summary>
        public bool Delete(string pConn)
        {
            var connection = new System.Data.SqlClient.SqlConnection(pConn);
            var command = connection.CreateCommand();

            command.Parameters.Add("@ID", System.Data.SqlDbType.Int).Value = ID;
          
            command.CommandText = "uspDeleteInvoiceSection";
            command.CommandType = System.Data.CommandType.StoredProcedure;

            try
            {
                connection.Open();
                command.ExecuteNonQuery();
            }
            catch (System.Exception)
            {
                throw;
            }
            finally
            {
                // The finally block releases the connection whether or not the procedure
                // succeeded.
                connection.Close();
                connection.Dispose();
                connection  = null;
                command.Dispose();
                command = null;
            }
            return true;
        }
    }
}
