/*
 * Declares WelvovikDB, which holds a private static database connection string, and an empty
 * WelvovikClass.
 */
namespace MineTo
{
    public class WelvovikDB
    {
        private static string connectionString = "server=localhost;port=3306;userid=root;password=YOUR_PASSWORD;database=assistenza;persistsecurityinfo=True";
    }
    public class WelvovikClass
    {
    }
}
