/*
 * Generates next numbers and looks up descriptions in an ADO database, using recordsets that each
 * call opens, reads and closes. The numbering helpers add one to the highest stored value: a
 * counter in the parameters table, the highest Sequence per drug or animal, or a herd entry's tag
 * counter with a check digit. The description helpers return one column of the first matching row,
 * padded or cut to a fixed width. All of them use the shared connection in basHeader10 except the
 * animal-number helper, which is given its connection.
 */
using System;
using ADODB;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace COW7
{
	internal static class basFunctions
	{
		public static int Get_NextAnimalNumber(Connection conn, bool Update_Flag)
		{
			Recordset Current = new Recordset();
			Current.Open("SELECT * FROM [Business Parameters]", conn, CursorTypeEnum.adOpenStatic, LockTypeEnum.adLockOptimistic, -1);
			// Reads the counter from the first row and adds one. With Update_Flag false the stored
			// value stays unchanged, so the same number is returned again on the next call.
			int Get_NextAnimalNumber = Conversions.ToInteger(Operators.AddObject(Current.Fields["Last Animal Number"].Value, 1));
			if ((Update_Flag == true))
			{
				Current.Fields["Last Animal Number"].Value = Get_NextAnimalNumber;
				Current.Update();
			}
			Current.Close();
			return Get_NextAnimalNumber;
		}

		public static short Get_NextPharmacySequence(string Drug_Code)
		{
			short Get_NextPharmacySequence;
			Recordset Current = new Recordset();
			string SQLStatement = "SELECT * FROM [Pharmacy] WHERE [Drug Code] = '" + QuoteValue(Drug_Code) + "'";
			// Descending order puts the highest Sequence first, so only the first row is read. For
			// sequences 1, 2 and 5 the result is 6, and a drug with no rows starts at 1.
			SQLStatement = SQLStatement + " ORDER BY [Sequence] DESC";
			Current.Open(SQLStatement, basHeader10.cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
			if ((!Current.EOF))
			{
				Get_NextPharmacySequence = Conversions.ToShort(Operators.AddObject(Current.Fields["Sequence"].Value, 1));
			}
			else
			{
				Get_NextPharmacySequence = 1;
			}
			Current.Close();
			return Get_NextPharmacySequence;
		}

		public static short Get_NextSequence(string Table_Name, int Animal_Number)
		{
			short Get_NextSequence;
			Recordset Current = new Recordset();
			string SQLStatement = "SELECT * FROM [" + Table_Name + "] WHERE [Animal Number] = " + Animal_Number;
			SQLStatement = SQLStatement + " ORDER BY [Sequence] DESC";
			Current.Open(SQLStatement, basHeader10.cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
			if ((!Current.EOF))
			{
				Get_NextSequence = Conversions.ToShort(Operators.AddObject(Current.Fields["Sequence"].Value, 1));
			}
			else
			{
				Get_NextSequence = 1;
			}
			Current.Close();
			return Get_NextSequence;
		}

		public static string Get_NextTagNumber(short Item)
		{
			short Check_Sum;
			string Country_Code;
			Recordset Current = new Recordset();
			string Tag_Number = "";
			Current.Open("SELECT * FROM [Herd Numbers] WHERE [Code] = " + Item, basHeader10.cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
			if ((!Current.EOF))
			{
				// Characters 3 to 8 of Desc form the six-digit code, and characters 10 to 14 hold
				// the last tag number; "00042" there gives "00043".
				Country_Code = Strings.Mid(Conversions.ToString(Current.Fields["Desc"].Value), 3, 6);
				Tag_Number = Strings.Format((Conversion.Val(Strings.Mid(Conversions.ToString(Current.Fields["Desc"].Value), 10, 5)) + 1d), "00000");
				if ((Microsoft.VisualBasic.CompilerServices.Versioned.IsNumeric(Country_Code) & Microsoft.VisualBasic.CompilerServices.Versioned.IsNumeric(Tag_Number)))
				{
					// The check digit is the number modulo 7 plus 1, giving 1 to 7; for country
					// code 123456 and tag 00043, 12345600043 mod 7 is 0, so the digit is 1.
					Check_Sum = checked((short)Math.Round(Conversions.ToDouble(Country_Code + Tag_Number) - Conversion.Int(Conversions.ToDouble(Country_Code + Tag_Number) / 7d) * 7d + 1d));
					// If either part is not numeric, the check digit and prefix are skipped and
					// only the padded number is returned; an unknown Item returns an empty string.
					Tag_Number = "UK" + Country_Code + Check_Sum + Tag_Number;
				}
			}
			Current.Close();
			return Tag_Number;

		}

		public static string Get_NumericDescription(string TableName, string SearchItem, int SearchValue, string ReturnItem, short ReturnLength)
		{
			string Get_NumericDescription;
			Recordset Current = new Recordset();
			Current.Open("SELECT * FROM [" + TableName + "] WHERE [" + SearchItem + "] = " + SearchValue, basHeader10.cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
			if ((!Current.EOF))
			{
				Get_NumericDescription = Conversions.ToString(Current.Fields[ReturnItem].Value);
			}
			else
			{
				Get_NumericDescription = "";
			}
			Current.Close();
			// LSet pads with spaces or truncates, so "Red" with length 5 becomes "Red  " and a
			// missing row gives five spaces.
			return Strings.LSet(Get_NumericDescription, ReturnLength);

		}

		public static string Get_StringDescription(string TableName, string SearchItem, string SearchValue, string ReturnItem, short ReturnLength)
		{
			string Get_StringDescription;
			Recordset Current = new Recordset();
			Current.Open("SELECT * FROM [" + TableName + "] WHERE [" + SearchItem + "] = '" + QuoteValue(SearchValue) + "'", basHeader10.cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockOptimistic, -1);
			if ((!Current.EOF))
			{
				Get_StringDescription = Conversions.ToString(Current.Fields[ReturnItem].Value);
			}
			else
			{
				Get_StringDescription = "";
			}
			Current.Close();
			return Strings.LSet(Get_StringDescription, ReturnLength);

		}

		private static string QuoteValue(string Value)
		{
			// Doubles embedded quotes so that it's is sent as it''s inside the quoted literal;
			// null becomes an empty string.
			return (Value ?? "").Replace("'", "''");
		}
	}
}
