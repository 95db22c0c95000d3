/*
 * Captures console output to check that ShowEachDistinctString prints each distinct string once,
 * case-sensitively, in first-seen order.
 */
using System;
using System.IO;
using Xunit;

namespace Sets.Tests
{
    public class ProgramTests
    {
        [Fact]
        public void ShowEachDistinctString_PrintsEachStringOnceInFirstSeenOrderAndKeepsCase()
        {
            var output = new StringWriter();
            Console.SetOut(output);
            Program.ShowEachDistinctString(new[] { "Witaj", "świecie!", "witaj", "Witaj", "świecie!", "Świecie!" });
            // The trailing empty element comes from the newline after the last string.
            Assert.Equal(new[] { "Witaj", "świecie!", "witaj", "Świecie!", "" }, output.ToString().Split(Environment.NewLine));
        }
    }
}
