/*
 * Declares an empty class and a settable employee data holder.
 */
namespace RennoLia
{
    public class Class1
    {
        public Class1()
        {
        }
    }
    public class tblEmployee
    {
        public string strEmpNumber { get; set; }
        public string strEmpName { get; set; }
        public bool strSurname { get; set; }
        /// <summary>
        /// Leaves both strings null and the bool false until set.
        /// </summary>
        public tblEmployee() { }
    }
}
