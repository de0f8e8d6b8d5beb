/*
 * Calls Printtool's CNN.getsettinginfo, then getresinfo. Afterwards it reads the restaurant name,
 * origin, area code, the two printer numbers and each row of the printer table from CNN's static
 * fields and writes them to the console.
 */
using System;
using System.Data;
using Printtool;

namespace PrinttoolExample
{
    /// <summary>
    /// Loads the settings and the restaurant's identity through Printtool's CNN and prints them.
    /// </summary>
    internal static class Program
    {
        private static void Main()
        {
            CNN.getsettinginfo();
            CNN.getresinfo();
            Console.WriteLine("RESTARAUNT: " + CNN.RESTARAUNT);
            Console.WriteLine("Origin: " + CNN.Origin);
            Console.WriteLine("currentAreaCode: " + CNN.currentAreaCode);
            Console.WriteLine("bagprinter: " + CNN.bagprinter);
            Console.WriteLine("reportprinter: " + CNN.reportprinter);
            foreach (DataRow printer in CNN.printertb.Rows)
            {
                Console.WriteLine("printer: " + string.Join(", ", printer.ItemArray));
            }
        }
    }
}
