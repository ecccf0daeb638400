/*
 * Adds 12.5 and 46.5 through a helper and prints the sum on one console line.
 */
using System;

namespace CSharpDemo
{
    class Test
    {
        static void Main(string[] args)
        {
            double num1 = 12.5;

            double num2 = Add(num1, 46.5);

            Console.Write("The result is ");
            // Default double formatting prints 59.0 as "59".
            Console.WriteLine(num2);
        }

        private static double Add(double n1, double n2)
        {
            return n1 + n2;
        }
    }
}
