/*
 * Customer record that adds a customer number, company name and store credit balance to the
 * members inherited from ContactInformation. CustomerLogic's row indexer fills the inherited ones,
 * such as the id, name and address fields.
 */
using CalteTia.Business.Objects;
namespace POS.Customer.Objects
{
    public class Customer : ContactInformation
    {
        private string _customerNumber;
        public string CustomerNumber
        {
            get
            {
                return _customerNumber;
            }
            set
            {
                _customerNumber = value;
            }
        }
        private string _companyName;
        public string CompanyName
        {
            get
            {
                return _companyName;
            }
            set
            {
                _companyName = value;
            }
        }
        /// <summary>
        /// Holds the value parsed from the StoreCreditBalance column; as a decimal, currency
        /// amounts stay exact.
        /// </summary>
        private decimal _storeCreditBalance;
        public decimal StoreCreditBalance
        {
            get
            {
                return _storeCreditBalance;
            }
            set
            {
                _storeCreditBalance = value;
            }
        }
    }
}
