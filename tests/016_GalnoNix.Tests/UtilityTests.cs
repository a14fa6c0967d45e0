/*
 * Checks GalnoNix.Utility's mapping between empty values and DBNull, its filter, sort and
 * where-clause parsers, and its yes/no conversions. None of this touches the database.
 */
using System;
using GalnoNix;
using Xunit;

namespace GalnoNix.Tests
{
	// The collections store empty values as NULL and read NULL back as the empty value;
	// their filters and sorts come through the parsers below.
	public class UtilityTests
	{
		[Fact]
		public void EmptyValuesGoToNullAndComeBack()
		{
			// Zero, the empty string, DateTime.MinValue and null all count as empty and become
			// DBNull.
			Assert.Equal(DBNull.Value, Utility.TranslateToNull(0));
			Assert.Equal(DBNull.Value, Utility.TranslateToNull(""));
			Assert.Equal(DBNull.Value, Utility.TranslateToNull(DateTime.MinValue));
			Assert.Equal(DBNull.Value, Utility.TranslateToNull(null));
			Assert.Equal(5, Utility.TranslateToNull(5));
			Assert.Equal(0, Utility.EvalIntForNull(DBNull.Value));
			Assert.Equal("", Utility.EvalStringForNull(DBNull.Value));
			Assert.Equal(DateTime.MinValue, Utility.EvalDateForNull(DBNull.Value));
		}

		[Fact]
		public void FilterAndSortStringsAreParsedIntoFieldValuePairs()
		{
			string[,] filter = null;
			// Pairs split on ';' and then at the first ':' only, so "Code:X:Y" keeps "X:Y" as its
			// value.
			Utility.ParseFilterString("RIS:ABC; Code:X:Y", ref filter);
			Assert.Equal(new[,] { { "RIS", "ABC" }, { "Code", "X:Y" } }, filter);

			string[,] sort = null;
			// A field with no direction gets ASC, and "desc" comes back as DESC.
			Utility.ParseSortString("Name, ReportDate desc", ref sort);
			Assert.Equal(new[,] { { "Name", "ASC" }, { "ReportDate", "DESC" } }, sort);
		}

		[Fact]
		public void WhereClausesBecomeFilters()
		{
			// An In list becomes '#' followed by the values joined by commas, without quotes.
			Assert.Equal("Code:#A,B", Utility.TranslateWhereClauseToFilter("Code In ('A','B')"));
			Assert.Equal("Code:A", Utility.TranslateWhereClauseToFilter("Code = 'A'"));
			Assert.Equal("", Utility.TranslateWhereClauseToFilter(""));
		}

		[Fact]
		public void YesNoFlags()
		{
			Assert.True(Utility.ConvertToBoolean("yes"));
			Assert.False(Utility.ConvertToBoolean(DBNull.Value));
			Assert.Equal("N", Utility.ConvertBooleanToString(false));
		}
	}
}
