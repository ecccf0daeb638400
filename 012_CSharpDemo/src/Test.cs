// Define C# namespace and class which contains the "main" method
namespace CSharpDemo
{
    public class Test
    {
        // Define main method which serves as the program entry point
        public static void Main(string[] args)
        {
            // Declare and assign variable of floating values
            double num1 = 12.5,
                   num2;

            // Call Add static function
            num2 = Add(num1, 46.5);

            // Output results
            System.Console.Write("The result is ");
            // Write leaves the cursor after the label, so the sum prints on the same line: "The
            // result is 59".
            System.Console.WriteLine(num2);
        }

        // Define a "function" (e.g., Add) which
        // contains the desired statements to be executed
        private static double Add(double n1, double n2)
        {
            // Double addition, so 12.5 + 46.5 gives exactly 59; values not exactly representable
            // in binary may carry rounding error.
            double x = n1 + n2;

            // Return statement for a function
            return x;
        }
    }
}
