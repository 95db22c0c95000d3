/*
 * Prints each string of a sample array once, in first-seen order.
 */
using System;
using System.Collections.Generic;

namespace Sets
{
    class Program
    {
        static void Main()
        {
            ShowEachDistinctString(new[]
                { "Witaj, świecie!", "Witaj", "świecie!", "Witaj"});
        }

        public static void ShowEachDistinctString(IEnumerable<string> strings)
        {
            HashSet<string> set = new HashSet<string>();
            foreach (string str in strings)
            {
                // Add returns false for a string already present, so the second "Witaj" is
                // skipped.
                if (set.Add(str)) Console.WriteLine(str);
            }
        }
    }
}
