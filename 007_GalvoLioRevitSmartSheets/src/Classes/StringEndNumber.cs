using System;

namespace GalvoLio.Revit.SmartSheets.Classes
{
    /// <summary>
    /// Used for parsing a Revit Sheet number that ends in a number and autoincrementing.
    /// </summary>
    public class StringEndNumber
    {
        /// <summary>
        /// The index of the last char that is in the number string at the end of the sheet. 
        /// Used for string manipulation. 
        /// </summary>
        public int Index
        { get; set; }
        /// <summary>
        /// The number from a Sheet Number. I.E. A101 Index = 1, Number = "101", OriginalNumberLength = 3
        /// </summary>
        public String Number
        { get; set; }
        /// <summary>
        /// Used to determine how many leading 0's are needed for padding.
        /// </summary>
        public int OriginalNumberLength
        { get; set; }

        /// <summary>
        /// Returns a string with an appropriate number of leading 0's for sheets numbers.
        /// </summary>
        /// <param name="number">The incremented number on the sheet.</param>
        /// <returns></returns>
        public string GetStringToPad(int number)
        {
            var numberAsstring = number.ToString();
            if (OriginalNumberLength - numberAsstring.Length == 1)
            {
                return "0";
            }
            else if (OriginalNumberLength - numberAsstring.Length > 1)
            {
                return "00";
            }

            return "";
        }
    }
}
