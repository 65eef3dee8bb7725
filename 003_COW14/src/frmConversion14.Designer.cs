using System;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace COW14
{
    public partial class frmConversion14 : System.Windows.Forms.Form
    {
        private void Update_ReTaggings()
        {
            Table1.Open("SELECT * FROM [ReTaggings] ORDER BY [Animal Number],[Date],[Sequence]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("ReTaggings");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [ReTaggings] ([Animal Number],[Date],[Sequence]";
                strSql = strSql + ",[Tags Lost],[Date Replaced],[Previous Tag],[Comment])";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES (", Table1.Fields["Animal Number"].Value));
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Sequence"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Tags Lost"].Value));
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date Replaced"].Value)) + "#";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Previous Tag"].Value))) + "'";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Comment"].Value))) + "')";
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }


        private void Update_ScotEIDParameters()
        {
            short j;
            string[] vArray = { "Calving", "Disposal", "Weighing" };
            

            Table1.Open("SELECT * FROM [BES Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic);
            string strSql = Conversions.ToString(Operators.ConcatenateObject("UPDATE [ScotEID Parameters] SET [Method Used] = ", Table1.Fields["Method Used"].Value));
            strSql = strSql + ",[ScotEID Username] = '" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["ScotEID Username"].Value))) + "'";
            strSql = strSql + ",[ScotEID Password] = '" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["ScotEID Password"].Value))) + "'";
            checked
            {
                short loopTo = (short)Information.UBound(vArray, 1);
                for (j = 0; j <= loopTo; j = (short)(j + 1))
                {
                    strSql = strSql + ",[Last " + vArray[j] + " Notified] = #" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Last " + vArray[j] + " Notified"].Value)) + "#";
                    strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",[Last " + vArray[j] + " Number] = ", Table1.Fields["Last " + vArray[j] + " Number"].Value));
                }
            }
            

            strSql = strSql + ",[Directory for ScotEID Files] = '" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Directory for BES Files"].Value))) + "'";
            strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",[Automatically Send Valid Files] = ", Table1.Fields["Automatically Send Valid Files"].Value));
            basHeader14.cn.Execute(strSql, out _);
            Table1.Close();
        }

        private void Update_Services()
        {
            Table1.Open("SELECT * FROM [Services] ORDER BY [Animal Number],[Date],[Sequence]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Services");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Services] ([Animal Number],[Date],[Sequence]";
                strSql = strSql + ",[Service Type],[Bull Used],[Inseminator Used],[Embryo Ref No]";
                strSql = strSql + ",[Donor Cow],[Date Out],[PD Date],[PD Result],[Comment])";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES (", Table1.Fields["Animal Number"].Value));
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Sequence"].Value));
                if (Information.IsDBNull(Table1.Fields["Service Type"].Value))
                    Table1.Fields["Service Type"].Value = 0;
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Service Type"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Bull Used"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Inseminator Used"].Value))) + "'";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Embryo Ref No"].Value))) + "'";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Donor Cow"].Value))) + "'";
                if (Information.IsDBNull(Table1.Fields["Date Out"].Value))
                    Table1.Fields["Date Out"].Value = "01/01/1980";
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date Out"].Value)) + "#";
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["PD Date"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["PD Result"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Comment"].Value))) + "')";
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_SocietyDetails()
        {
            Table1.Open("SELECT * FROM [Society Details] ORDER BY [Breed Code] ASC", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Society Details");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Society Details] ([Breed Code],[Method Used],[Member ID]";
                strSql = strSql + ",[Member Prefix],[Year Letter],[Horn],[Directory for Society Files]";
                strSql = strSql + ",[Last Registration Notified],[Last Registration Number]";
                strSql = strSql + ",[Last Weighing Notified],[Last Weighing Number]";
                strSql = strSql + ",[Automatically Send Valid Files])";
                strSql = strSql + " VALUES ('" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Breed Code"].Value))) + "'";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Method Used"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Member ID"].Value))) + "'";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Member Prefix"].Value))) + "'";
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Year Letter"].Value))) + "'";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Horn"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Directory for Society Files"].Value))) + "'";
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Last Registration Notified"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Last Registration Number"].Value));
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Last Weighing Notified"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Last Weighing Number"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Automatically Send Valid Files"].Value), ")"));
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_StartupChecks()
        {
            basHeader14.cn.Execute("DELETE * FROM [Startup Checks]", out _);
            Table1.Open("SELECT * FROM [Startup Checks] ORDER BY [Code] ASC", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Startup Checks");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Startup Checks] ([Code],[Desc],[Limit]";
                strSql = strSql + ",[Period],[Male],[Female],[Bull],[Active])";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES (", Table1.Fields["Code"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Desc"].Value))) + "'";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Limit"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Period"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Male"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Female"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Bull"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Active"].Value), ")"));
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_WeeklyFigures()
        {
            Table1.Open("SELECT * FROM [Weekly Figures]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Weekly Figures");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Weekly Figures] ([Animal Number],[Lactation Number]";
                strSql = strSql + ",[Type],[Sequence],[Value])";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES (", Table1.Fields["Animal Number"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Lactation Number"].Value), ","), Table1.Fields["Type"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Sequence"].Value), ","), Table1.Fields["Value"].Value), ")"));
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_WeeklyStatistics()
        {
            Table1.Open("SELECT * FROM [Weekly Statistics]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Weekly Statistics");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Weekly Statistics] ([Date]";
                checked
                {
                    for (short vbCnt = 1; vbCnt <= 56; vbCnt = (short)(vbCnt + 1))
                        strSql = strSql + ",[Value" + Conversion.Str(vbCnt) + "]";
                    strSql = strSql + ") VALUES (#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date"].Value)) + "#";
                    for (short vbCnt = 1; vbCnt <= 56; vbCnt = (short)(vbCnt + 1))
                        strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Value" + Conversion.Str(vbCnt)].Value));
                }

                strSql += ")";
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_Weighings()
        {
            Table1.Open("SELECT * FROM [Weighings] ORDER BY [Animal Number],[Date],[Sequence]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Weighings");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Weighings] ([Animal Number],[Date],[Sequence]";
                strSql = strSql + ",[Weight Type],[Weight],[Creep Fed],[Comment])";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES (", Table1.Fields["Animal Number"].Value));
                strSql = strSql + ",#" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Date"].Value)) + "#";
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Sequence"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " ,", Table1.Fields["Weight Type"].Value));
                if (Information.IsDBNull(Table1.Fields["Weight"].Value))
                    Table1.Fields["Weight"].Value = 0;
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Weight"].Value));
                strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Creep Fed"].Value));
                strSql = strSql + ",'" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Comment"].Value))) + "')";
                Update_ProgressBar();
                basHeader14.cn.Execute(strSql, out _);
                Table1.MoveNext();
            }
            Table1.Close();
        }

        private void Update_YieldBreakdowns()
        {
            basHeader14.cn.Execute("DELETE * FROM [Yield Breakdowns]", out _);
            Table1.Open("SELECT * FROM [Yield Breakdowns]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Yield Breakdowns");
            while ((Table1.EOF == false))
            {
                float total = 0F;
                string strSql = "INSERT INTO [Yield Breakdowns] ([Set Number],[Type],[Sequence]";
                checked
                {
                    for (short vbCnt = 1; vbCnt <= 12; vbCnt = (short)(vbCnt + 1))
                        strSql = strSql + ",[Value" + Conversion.Str(vbCnt) + "]";
                    strSql += ",[Total Value])";
                    strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + " VALUES ('" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Set Number"].Value))) + "',", Table1.Fields["Type"].Value));
                    strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Sequence"].Value));
                    for (short vbCnt = 1; vbCnt <= 12; vbCnt = (short)(vbCnt + 1))
                    {
                        strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Value" + Conversion.Str(vbCnt)].Value));
                        total = Conversions.ToSingle(Operators.AddObject(total, Table1.Fields["Value" + Conversion.Str(vbCnt)].Value));
                    }
                }

                strSql = strSql + "," + Conversions.ToString(Math.Round((double)total, 2)) + ")";
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_YieldBreakdownSets()
        {
            basHeader14.cn.Execute("DELETE * FROM [Yield Breakdown Sets]", out _);
            Table1.Open("SELECT * FROM [Yield Breakdown Sets]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar("Yield Breakdown Sets");
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [Yield Breakdown Sets] ([Set Number],[Desc],[Omit from Occurrences])";
                strSql = strSql + " VALUES ('" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Set Number"].Value))) + "','" + Check_String(Conversions.ToString(Operators.ConcatenateObject("", Table1.Fields["Desc"].Value))) + "'";
                strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Omit from Occurrences"].Value), ")"));
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }

            Table1.Close();
        }

        private void Update_YieldParameters()
        {
            Table1.Open("SELECT * FROM [Yield Parameters]", cn2, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockOptimistic);
            if ((Table1.EOF == false))
            {
                string strSql = "UPDATE [Yield Parameters] SET [Yield Date] = #" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Yield Date"].Value)) + "#";
                strSql = strSql + ",[Prediction Date] = #" + basHeader14.Format_Date(Conversions.ToDate(Table1.Fields["Prediction Date"].Value)) + "#";
                basHeader14.cn.Execute(strSql, out _);
            }
            Table1.Close();
        }

        private void Update_Yields(string TableX, short Mx, short Options)
        {
            basHeader14.cn.Execute("DELETE * FROM [" + TableX + "]", out _);
            Table1.Open("SELECT * FROM [" + TableX + "]", cn2, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockOptimistic);
            Show_ProgressBar(TableX);
            while ((Table1.EOF == false))
            {
                string strSql = "INSERT INTO [" + TableX + "] ([Type],[Sequence]";
                checked
                {
                    for (short vbCnt = 1; vbCnt <= Mx; vbCnt = (short)(vbCnt + 1))
                        strSql = strSql + ",[Value" + Conversion.Str(vbCnt) + "]";
                    strSql = Conversions.ToString(Operators.ConcatenateObject(Operators.ConcatenateObject(Operators.ConcatenateObject(strSql + ") VALUES (", Table1.Fields["Type"].Value), ","), Table1.Fields["Sequence"].Value));
                    for (short vbCnt = 1; vbCnt <= Mx; vbCnt = (short)(vbCnt + 1))
                        strSql = Conversions.ToString(Operators.ConcatenateObject(strSql + ",", Table1.Fields["Value" + Conversion.Str(vbCnt)].Value));
                }

                strSql += ")";
                basHeader14.cn.Execute(strSql, out _);
                Update_ProgressBar();
                Table1.MoveNext();
            }
            Table1.Close();
        }
    }
}
