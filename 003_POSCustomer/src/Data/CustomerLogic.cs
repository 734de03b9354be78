/*
 * Loads, searches, inserts, updates and deletes customer records through stored procedures, and
 * turns result rows into Customer objects. The select and search methods return a DataTable, or
 * null once the exception handler has run. LoadCustomer keeps the select result in _dtCustomer,
 * which HasRows, CustomerDataTable and the id indexer then read, so LoadCustomer must run before
 * those members see any data. Selects, searches and inserts are scoped by Options.BusinessId,
 * while update and delete key on CustomerId alone; inserts and updates pass Options.UserId as the
 * editing user, and Dispose releases the cached table.
 */
using System;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using Microsoft.VisualBasic.CompilerServices;
using CalteTia.Business.Objects;
using CalteTia.Business.DAL;
using CalteTia.Business;
using POS.GlobalObjects;
using POS.Customer.Objects;
namespace POS.Customer.Data
{
    public class CustomerLogic : IDisposable
    {
        /// <summary>
        /// Cached result of the last LoadCustomer call; null before any load and after a select
        /// that failed.
        /// </summary>
        private DataTable _dtCustomer;
        public bool HasRows
        {
            get
            {
                // Null and empty both count as no rows, so callers can test this before indexing
                // without their own null check.
                if (_dtCustomer != null && _dtCustomer.Rows.Count > 0)
                {
                    return true;
                }
                return false;
            }
        }
        public DataTable CustomerDataTable
        {
            get
            {
                return _dtCustomer;
            }
        }
        /// <summary>
        /// Finds a customer by scanning the cached rows in order, converting each CustomerId cell
        /// through its string form, and maps the first match with the DataRow indexer. With no
        /// cached rows or no match it returns null; for example, looking up 7 in rows with ids 3
        /// and 5 gives null.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("Customer")]
        public Objects.Customer this[int CustomerId]
        {
            get
            {
                if (HasRows)
                {
                    foreach (DataRow customerRow in _dtCustomer.Rows)
                    {
                        if (Conversions.ToInteger(customerRow["CustomerId"].ToString()) == CustomerId)
                        {
                            return this[customerRow];
                        }
                    }
                    return default;
                }
                return default;
            }
        }

        /// <summary>
        /// Maps one row to a new Customer. It works on rows from any table that has the CustomerId,
        /// DateEntered, CustomerName, CustomerNumber, CompanyName and StoreCreditBalance columns,
        /// such as select or search results. IndexerName gives both overloads the single indexer
        /// name Customer.
        /// </summary>
        [System.Runtime.CompilerServices.IndexerName("Customer")]
        public Objects.Customer this[DataRow customerRow]
        {
            get
            {
                var cust = new Objects.Customer();
                cust.Id = Conversions.ToInteger(customerRow["CustomerId"].ToString());
                cust.DateEntered = Conversions.ToDate(customerRow["DateEntered"]);
                cust.Name = customerRow["CustomerName"].ToString();
                cust.CustomerNumber = customerRow["CustomerNumber"].ToString();
                cust.CompanyName = customerRow["CompanyName"].ToString();
                // A DBNull balance reads as an empty string, which decimal.Parse rejects with a
                // FormatException, so this column needs a value in every row.
                cust.StoreCreditBalance = decimal.Parse(customerRow["StoreCreditBalance"].ToString());
                // The address columns are treated as a group: if Address1 is present, all nine are
                // read, and without it those properties keep their defaults.
                if (customerRow.Table.Columns.Contains("Address1"))
                {
                    cust.Address1 = customerRow["Address1"].ToString();
                    cust.Address2 = customerRow["Address2"].ToString();
                    cust.City = customerRow["City"].ToString();
                    cust.State = customerRow["State"].ToString();
                    cust.PostalCode = customerRow["PostalCode"].ToString();
                    cust.Phone1 = customerRow["Phone1"].ToString();
                    cust.Phone2 = customerRow["Phone2"].ToString();
                    cust.Email = customerRow["Email"].ToString();
                    cust.Notes = customerRow["Notes"].ToString();
                }

                return cust;
            }
        }
        /// <summary>
        /// The defaults mean no filter. CustomerId 0 and a null or empty CustomerNumber leave those
        /// parameters off, so SelectCustomer() sends only BusinessId.
        /// </summary>
        public DataTable SelectCustomer(int CustomerId = 0, string CustomerNumber = null)
        {
            try
            {
                IDbCommand cmd = GenericDbModel<SqlConnection>.Create_Command("Customer_SEL", CommandType.StoredProcedure);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId);
                if (CustomerId != 0)
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerId", SqlDbType.BigInt, CustomerId);
                if (!string.IsNullOrEmpty(CustomerNumber))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerNumber", SqlDbType.VarChar, CustomerNumber);
                return GenericDbModel<SqlConnection>.Execute_Command_ReturnDataTable(ref cmd);
            }
            catch (Exception ex)
            {
                // After the handler runs, null signals failure, which callers must tell apart from
                // an empty table.
                ExceptionHandler.HandleDataException(ref ex);
                return null;
            }
        }
        /// <summary>
        /// Every text criterion is optional and is sent only when non-empty, whereas AnyCriteria is
        /// always sent as a bit.
        /// </summary>
        public DataTable SelectCustomer_Search(bool AnyCriteria, string CustomerName, string CustomerNumber, string CompanyName, string Address, string Phone, string Email)
        {
            try
            {
                IDbCommand cmd = GenericDbModel<SqlConnection>.Create_Command("Customer_SEL_Search", CommandType.StoredProcedure);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "AnyCriteria", SqlDbType.Bit, AnyCriteria);
                if (!string.IsNullOrEmpty(CustomerName))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerName", SqlDbType.VarChar, CustomerName);
                if (!string.IsNullOrEmpty(CustomerNumber))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerNumber", SqlDbType.VarChar, CustomerNumber);
                if (!string.IsNullOrEmpty(CompanyName))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CompanyName", SqlDbType.VarChar, CompanyName);
                if (!string.IsNullOrEmpty(Address))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Address", SqlDbType.VarChar, Address);
                // Phone is trimmed and then stripped of the literal text "(   )    -", so a blank
                // masked entry such as " (   )    - " becomes empty and the parameter is left off,
                // while "(555) 123-4567" is sent unchanged. The null check comes first because
                // Trim would throw on null.
                if (Phone != null && !string.IsNullOrEmpty(Phone.Trim().Replace("(   )    -", "")))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Phone", SqlDbType.VarChar, Phone.Trim().Replace("(   )    -", ""));
                if (!string.IsNullOrEmpty(Email))
                    GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Email", SqlDbType.VarChar, Email);
                return GenericDbModel<SqlConnection>.Execute_Command_ReturnDataTable(ref cmd);
            }
            catch (Exception ex)
            {
                ExceptionHandler.HandleDataException(ref ex);
                return null;
            }
        }
        /// <summary>
        /// Returns the new record's id from Execute_Command_ReturnId. After a handled exception it
        /// returns 0 instead, so callers should treat 0 as no insert.
        /// </summary>
        public int InsertCustomer(string CustomerName, string CustomerNumber, string CompanyName, decimal StoreCreditBalance, string Address1, string Address2, string City, string State, string PostalCode, string Phone1, string Phone2, string Email, string Notes)
        {
            try
            {
                IDbCommand cmd = GenericDbModel<SqlConnection>.Create_Command("Customer_INS", CommandType.StoredProcedure);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "BusinessId", SqlDbType.BigInt, Options.BusinessId);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerName", SqlDbType.VarChar, CustomerName);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerNumber", SqlDbType.VarChar, CustomerNumber);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CompanyName", SqlDbType.VarChar, CompanyName);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "StoreCreditBalance", SqlDbType.Decimal, StoreCreditBalance);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Address1", SqlDbType.VarChar, Address1);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Address2", SqlDbType.VarChar, Address2);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "City", SqlDbType.VarChar, City);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "State", SqlDbType.VarChar, State);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "PostalCode", SqlDbType.VarChar, PostalCode);
                // Unlike the search, both phone numbers are always sent after the same trim and
                // removal of the literal mask text, so a blank masked entry goes in as an empty
                // string.
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Phone1", SqlDbType.VarChar, Phone1.Trim().Replace("(   )    -", ""));
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Phone2", SqlDbType.VarChar, Phone2.Trim().Replace("(   )    -", ""));
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Email", SqlDbType.VarChar, Email);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Notes", SqlDbType.VarChar, Notes);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "EditUserId", SqlDbType.BigInt, Options.UserId);
                return GenericDbModel<SqlConnection>.Execute_Command_ReturnId(ref cmd);
            }
            catch (Exception ex)
            {
                ExceptionHandler.HandleDataException(ref ex);
                return 0;
            }
        }
        /// <summary>
        /// Sends the same fields as InsertCustomer, keyed by CustomerId rather than BusinessId. It
        /// returns true for a nonzero affected-row count, and false both when no row matched and
        /// after a handled exception.
        /// </summary>
        public bool UpdateCustomer(int CustomerId, string CustomerName, string CustomerNumber, string CompanyName, decimal StoreCreditBalance, string Address1, string Address2, string City, string State, string PostalCode, string Phone1, string Phone2, string Email, string Notes)
        {
            try
            {
                IDbCommand cmd = GenericDbModel<SqlConnection>.Create_Command("Customer_UPD", CommandType.StoredProcedure);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerId", SqlDbType.BigInt, CustomerId);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerName", SqlDbType.VarChar, CustomerName);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CustomerNumber", SqlDbType.VarChar, CustomerNumber);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "CompanyName", SqlDbType.VarChar, CompanyName);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "StoreCreditBalance", SqlDbType.Decimal, StoreCreditBalance);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Address1", SqlDbType.VarChar, Address1);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Address2", SqlDbType.VarChar, Address2);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "City", SqlDbType.VarChar, City);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "State", SqlDbType.VarChar, State);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "PostalCode", SqlDbType.VarChar, PostalCode);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Phone1", SqlDbType.VarChar, Phone1.Trim().Replace("(   )    -", ""));
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Phone2", SqlDbType.VarChar, Phone2.Trim().Replace("(   )    -", ""));
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Email", SqlDbType.VarChar, Email);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "Notes", SqlDbType.VarChar, Notes);
                GenericDbModel<SqlConnection>.AddInputParameter(ref cmd, "EditUserId", SqlDbType.BigInt, Options.UserId);
                return GenericDbModel<SqlConnection>.Execute_Command_ReturnRowCount(ref cmd) != 0;
            }
            catch (Exception ex)
            {
                ExceptionHandler.HandleDataException(ref ex);
                return false;
            }
        }
        /// <summary>
        /// Runs Customer_DEL through the overload that takes a single parameter, here CustomerId.
        /// True means a nonzero affected-row count; false covers both no match and a handled
        /// exception.
        /// </summary>
        public bool DeleteCustomer(ref int CustomerId)
        {
            try
            {
                return GenericDbModel<SqlConnection>.Execute_Command_ReturnRowCount("Customer_DEL", "CustomerId", SqlDbType.BigInt, CustomerId) != 0;
            }
            catch (Exception ex)
            {
                ExceptionHandler.HandleDataException(ref ex);
                return false;
            }
        }
        /// <summary>
        /// Replaces the cached table with SelectCustomer's result; the default 0 leaves off the
        /// CustomerId filter. A failed select leaves the cache null, so HasRows becomes false.
        /// </summary>
        public void LoadCustomer(int CustomerId = 0)
        {
            _dtCustomer = SelectCustomer(CustomerId);
        }
        #region " IDisposable Support "
        // To detect redundant calls
        private bool disposedValue;

        // IDisposable
        protected virtual void Dispose(bool disposing)
        {
            // Releases the cached table only on the first call, and only when called through
            // Dispose(); after that, disposedValue makes repeat calls do nothing.
            if (!disposedValue)
            {
                if (disposing)
                {
                    if (_dtCustomer is object)
                    {
                        _dtCustomer.Dispose();
                    }
                }
            }

            disposedValue = true;
        }

        public void Dispose()
        {
            Dispose(true);
            // Tells the runtime no finalizer run is needed for this instance, since cleanup has
            // already been done.
            GC.SuppressFinalize(this);
        }
        #endregion
    }
}
