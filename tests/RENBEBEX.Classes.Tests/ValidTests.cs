/*
 * Runs each validator kind through ValidFactory on typed text and checks the resulting external
 * text, internal value, fatal flag or error message. The assembly attribute below turns off
 * parallel test runs because Setup's static state is shared across these tests.
 */
using System;
using RENBEBEX.Classes;
using RENBEBEX.Classes.Valid;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace RENBEBEX.Classes.Tests
{
    public class ValidTests
    {
        static ValidValue Check(string type, string options, string typed)
        {
            // IConv fills the fields of this ValidValue in place; the first constructor argument
            // is left null.
            ValidValue val = new ValidValue(null, typed);
            ValidFactory.CreateValid(type, options).IConv(val);
            return val;
        }

        [Fact]
        public void DateAcceptsShortFormsAndRejectsImpossibleDates()
        {
            DateTime christmas = new DateTime(DateTime.Now.Year, 12, 25);
            // A date typed without a year gets the current year unless that puts it more than 270
            // days ahead, in which case the previous year is expected; for example, on January 10,
            // December 25 is about 349 days away.
            int year = (christmas - DateTime.Now).Days > 270 ? christmas.Year - 1 : christmas.Year;
            Assert.Equal("12/25/" + year, Check("Date", "", "1225").strExternal);
            Assert.Equal("01/05/2020", Check("Date", "", "jan 5, 2020").strExternal);
            // Six digits read as MMddyy, and 99 maps to 1999.
            Assert.Equal(new DateTime(1999, 12, 31), Check("Date", "", "123199").objInternal);
            Assert.True(Check("Date", "", "2/30/2020").bFatalError);
            // Dates before 1753 get their own message rather than a generic parse error.
            Assert.Equal("The earliest date that can be used is 01/01/1753.", Check("Date", "", "1/1/1700").strError);
        }

        [Fact]
        public void TimeShowsTwelveHourClock()
        {
            // Input on a 24-hour clock is shown as h:mm AM/PM with no leading zero on the hour.
            Assert.Equal("2:05 PM", Check("Time", "", "14:05").strExternal);
            Assert.True(Check("Time", "", "later").bFatalError);
        }

        [Fact]
        public void IntAndFloatKeepToTheirRange()
        {
            // The options "5*10" give the minimum and maximum; leading zeros are dropped, and 11
            // falls outside the range.
            Assert.Equal("7", Check("Int", "5*10", "007").strExternal);
            ValidValue tooBig = Check("Int", "5*10", "11");
            Assert.True(tooBig.bFatalError);
            Assert.Contains("between 5 and 10", tooBig.strError);
            // A third option part, 0.00, sets the display format; without it the internal value
            // stays the double 98.6.
            Assert.Equal("12.50", Check("Float", "0*999*0.00", "12.5").strExternal);
            Assert.Equal(98.6, Check("Float", "0*999", "98.6").objInternal);
            Assert.True(Check("Float", "0*999", "1000").bFatalError);
            Assert.True(Check("Float", "", "abc").bFatalError);
        }

        [Fact]
        public void SsnPhoneZipEmailAndGenderFormats()
        {
            // Separators are stripped and nine digits are regrouped 3-2-4; five digits are fatal.
            Assert.Equal("123-45-6789", Check("SSN", "", "123 45.6789").strExternal);
            Assert.True(Check("SSN", "", "12345").bFatalError);
            // Ten digits are formatted with the area code in parentheses, and the extension is
            // kept after " x".
            Assert.Equal("(555) 123-4567 x12", Check("Phone", "", "555.123.4567 x12").strExternal);
            Assert.True(Check("Phone", "", "123x45").bFatalError);
            Assert.Equal("12345-6789", Check("ZIP", "", "123456789").strExternal);
            Assert.True(Check("ZIP", "", "1234").bFatalError);
            // Spaces are removed, and a domain without a dot is fatal.
            Assert.Equal("a@b.co", Check("Email", "", "a @b.co").strExternal);
            Assert.True(Check("Email", "", "a@b").bFatalError);
            Assert.Equal("Female", Check("Gender", "", "f").strExternal);
            Assert.True(Check("Gender", "", "x").bFatalError);
            // A single letter expands to the full word, an unknown letter is fatal and an empty
            // entry is allowed.
            Assert.False(Check("Gender", "", "").bFatalError);
        }
    }
}
