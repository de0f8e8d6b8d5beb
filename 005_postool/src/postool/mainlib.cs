/*
 * Loads lookup data from the database into static fields of CNN. Each method runs a query through
 * GlobalLib.TableFill, stores the resulting DataTable on CNN and usually sets a primary key so
 * other code can call Rows.Find. loadMENUtable and loadSPtable also put tables into the shared
 * CNN.dsMenu and CNN.dsSpecial sets and link them with foreign keys. loadMenuCatagory later
 * replaces CNN.menucattable with a fresh table filtered by hour. loadSubMenutable and
 * loadMENUtable both write a split-package row back to SubMenu when it is missing, and
 * loadRATEinfo turns the first description row into tax, tip, printer and display settings.
 */
using System;
using System.Data;
using System.Windows.Forms;
using System.Drawing.Drawing2D;

namespace postool
{
	/// <summary>
	/// MainLib 的摘要描述。
	/// </summary>
	internal sealed class MainLib
	{
        #region public static void loadEMtable(ref IDbConnection conn) 員工檔
        /// <summary>
        /// Replaces CNN.emdatatable with every employee row; the staffid key lets callers find
        /// employees with Rows.Find, and setting it throws if two rows share a staffid.
        /// </summary>
        public static void loadEMtable(ref IDbConnection conn)
        {	// 員工檔 
            string sql = "select * from employee";
            CNN.emdatatable = GlobalLib.TableFill(conn, sql, null);
            CNN.emdatatable.PrimaryKey = new DataColumn[] { CNN.emdatatable.Columns["staffid"] };
        }
        #endregion
        #region public static void loadComboInfoTable(IDbConnection conn)
		/// <summary>
		/// Fills CNN.comboinfotable with all comboinfo rows, keyed on id.
		/// </summary>
		public static void loadComboInfoTable(IDbConnection conn){	// 組合包設定 
            string sql = " select * from comboinfo";
            CNN.comboinfotable = GlobalLib.TableFill(conn, sql, null);
            CNN.comboinfotable.PrimaryKey = new DataColumn[] { CNN.comboinfotable.Columns["id"] }; 
		}
		#endregion
        #region public static void loadStreeTable(ref IDbConnection conn) 地址檔
        /// <summary>
        /// Builds the street name list from customer addresses; if the query fails, a message is
        /// shown and dt stays an empty table, so the loop below adds nothing.
        /// </summary>
        public static void loadStreeTable(ref IDbConnection conn)
        {	// 地址檔
            DataTable dt = new DataTable();
            string streetname, sql;
            try
            {	
                // InStr gives the 1-based position of the first space, so the substring starts
                // just after it: '12 Main St' has its space at 3 and yields 'Main St'. DISTINCT
                // keeps each resulting name once per query.
                sql = "SELECT DISTINCT SUBSTRING(street, InStr(street,' ')+1, LENGTH(street) ) AS streetName FROM customer";
                 dt = GlobalLib.TableFill(conn, sql, null);
                dt.TableName = "Customers";
            }
            catch (Exception e)
            {
                System.Windows.Forms.MessageBox.Show("Customer Fill Errror");
            }
            foreach (DataRow row in dt.Rows)
            {
                streetname = Convert.ToString(row["streetName"]);
                // Convert.ToString turns a DBNull into an empty string, so null and empty names
                // are both skipped here.
                if (streetname.Length > 0)
                {
                    // Names are appended, and nothing here clears CNN.streetnames first, so each
                    // call adds to what the list already holds.
                    CNN.streetnames.Add(streetname);
                }
            }
            dt.Dispose();
        } 
        #endregion
        #region public static void loadTBtable(IDbConnection conn)
        public static void loadTBtable(IDbConnection conn){
			// 桌號座位設定檔
			string sql = "select * from tableSetting" ;
            CNN.tbdatatable  = GlobalLib.TableFill(conn, sql, null);
            CNN.tbdatatable.PrimaryKey = new DataColumn[] { CNN.tbdatatable.Columns["TbID"] }; 
        }

        #endregion
        #region public static void loadSubMenutable(ref IDbConnection conn)
        /// <summary>
        /// Loads every submenu row and makes sure the split-package entry identified by
        /// CNN.splitbagid exists, both in memory and in the database.
        /// </summary>
        public static void loadSubMenutable(ref IDbConnection conn)
        {	// 子菜單 
			
            string sql = "select * from Submenu";
			CNN.menudatatable = GlobalLib.TableFill(conn, sql, null);
            
			CNN.menudatatable.PrimaryKey = new DataColumn[] { CNN.menudatatable.Columns["SubmenuID"] };
			// ADD SPLIT PACKAGE CAT
			if (CNN.menudatatable.Rows.Find(CNN.splitbagid) == null)
			{
				// Rows.Find only works because the key was set just above; when the entry is
				// missing, a row is built with zero prices, category 0 and parent "0", and it
				// stays in the Added state since no AcceptChanges follows.
				DataRow row = CNN.menudatatable.NewRow();
				string entxt = "*** Split Package ***";
				string chntxt = "*** 分開打包 ***";
				row["SubmenuID"] = CNN.splitbagid;
				row["EnDishName"] = entxt;
				row["CnDishName"] = chntxt;
                row["Price1"] = 0;
                row["MenuCatagoryID"] = 0;
                row["Price2"] = 0;
                row["spcat"] = 0;
                row["taxable"] = false;
                row["parentid"] = "0";
                row["nextcat"] = 0;
				CNN.menudatatable.Rows.Add(row);
				// Only the id and the two names are written to SubMenu; the other values set above
				// exist only in this in-memory row.
				sql = "insert into SubMenu (SubmenuID,EnDishName,CnDishName) values ('" + CNN.splitbagid + "','" + entxt + "','" + chntxt + "')";
				GlobalLib.UpdateDB(conn, sql, null);
			}
		}

        #endregion
        #region public static void loadVipCardTable(ref IDbConnection conn)
        public static void loadVipCardTable(ref IDbConnection conn){
            // Keeps cards whose expiretime is still in the future, plus those whose expiretime
            // equals the fixed timestamp in the query.
            string sql = "select * from vipcard where expiretime>now() or expiretime=timestamp('1980-01-01')"; 
            CNN.VIPCardTable = GlobalLib.TableFill(conn, sql, null);
            CNN.VIPCardTable.PrimaryKey = new DataColumn[] { CNN.VIPCardTable.Columns["CardNo"] };
 		}
        #endregion
        #region public static void loadCouponTable(ref IDbConnection conn)
		public static void loadCouponTable(ref IDbConnection conn){
            // Applies the same expiry filter as the VIP cards, on expiredate, and selects an
            // explicit column list.
            string sql = "select coupon_code,name,description,max_use,times_used,custom1,custom2,custom3,custom4,custom5,date_added,last_modified,expiredate,active from coupon where expiredate>now() or expiredate=timestamp('1980-01-01')";
            CNN.CouponTable = GlobalLib.TableFill(conn, sql, null);
			CNN.CouponTable.PrimaryKey = new DataColumn[] {CNN.CouponTable.Columns["Coupon_ID"]}; 
		}
        #endregion
        #region public static void loadVipCardTypeTable(ref IDbConnection conn)
        public static void loadVipCardTypeTable(ref IDbConnection conn){
            string sql = "select * from vipcardsetup";
            CNN.VIPCardTypeTable = GlobalLib.TableFill(conn, sql, null);
            // Keyed on Rate, so two setups with the same rate make this assignment throw.
            CNN.VIPCardTypeTable.PrimaryKey = new DataColumn[] { CNN.VIPCardTypeTable.Columns["Rate"] };
            // Copies each row's RateEnName text into the CNN.CardTypeString slot with the same
            // index, and skips rows past the array's length. The query has no ORDER BY, so slot i
            // matches whichever row comes back i-th.
            for (int i = 0; i <= CNN.VIPCardTypeTable.Rows.Count - 1; i++)
            {
                if (i < CNN.CardTypeString.Length)
                {
                    if (CNN.VIPCardTypeTable.Rows[i]["RateEnName"] == null)
                    {
                        break;
                    }
                    object[] objArgs;
                    objArgs = new object[] { CNN.VIPCardTypeTable.Rows[i]["RateEnName"].ToString() };
                    Array.ConstrainedCopy(objArgs, 0, CNN.CardTypeString, i, 1);
                }
            }
 		}
        #endregion
        #region public static void loadMENUtable(ref IDbConnection conn)
        /// <summary>
        /// Builds the menu DataSet from submenu items, the category rows open at the current hour
        /// and the printer assignments, then links them with foreign keys. The split-package
        /// handling matches loadSubMenutable.
        /// </summary>
        public static void loadMENUtable(ref IDbConnection conn)
        {
            //子菜單 
            string sql = "select * from submenu";
            CNN.menudatatable = GlobalLib.TableFill(conn, sql, null);
            CNN.menudatatable.TableName = "SubMenu";

            CNN.menudatatable.PrimaryKey = new DataColumn[] { CNN.menudatatable.Columns["SubmenuID"] };
            if (CNN.menudatatable.Rows.Find(CNN.splitbagid) == null)
            {
                DataRow row = CNN.menudatatable.NewRow();
                string entxt = "*** Split Package ***";
                string chntxt = "*** 分開打包 ***";
                row["SubmenuID"] = CNN.splitbagid;
                row["EnDishName"] = entxt;
                row["CnDishName"] = chntxt;
                row["Price1"] = 0;
                row["MenuCatagoryID"] = 0;
                row["Price2"] = 0;
                row["spcat"] = 0;
                row["taxable"] = false;
                row["parentid"] = "0";
                row["nextcat"] = 0;
                CNN.menudatatable.Rows.Add(row);
                sql = "insert into SubMenu (SubmenuID,EnDishName,CnDishName) values ('" + CNN.splitbagid + "','" + entxt + "','" + chntxt + "')";
                GlobalLib.UpdateDB(conn, sql, null);
            }
            //菜單類別
            int intHour = DateTime.Now.Hour;
            // DateTime.Now.Hour runs from 0 to 23; a category with StartTime 11 and EndTime 15 is
            // loaded at hour 14 and at hour 15, but not at hour 16.
            sql = "select * from MenuCatagory where StartTime <= " + intHour + " and EndTime >=" + intHour + " order by ShowSeq asc,MenuCatagoryID asc";
            CNN.menucattable = GlobalLib.TableFill(conn, sql, null);

            CNN.menucattable.TableName = "MenuCat";

            CNN.menucattable.PrimaryKey = new DataColumn[] { CNN.menucattable.Columns["MenuCatagoryID"] };

            object obj;
            // Probes for optional columns. Reading from row 0 throws if the column is absent, and
            // also if the query returned no rows, so an empty category table sets the flag false.
            // The same probe follows for showseq.
            try
            {
                obj = CNN.menucattable.Rows[0]["printseq"];
                CNN.blnHasPrintSeq = true;
            }
            catch (System.Exception exc)
            {
                CNN.blnHasPrintSeq = false;
            }
            try
            {
                obj = CNN.menucattable.Rows[0]["showseq"];
                CNN.blnHasShowSeq = true;
            }
            catch (System.Exception exc)
            {
                CNN.blnHasShowSeq = false;
            }
            DataRow tmprow;
            // Category 0 is always present after this step, even outside any open hours, so the
            // split-package item, whose MenuCatagoryID is 0, has a parent when the DishMenu key is
            // added and enforced.
            tmprow = CNN.menucattable.Rows.Find(0);
            if (tmprow == null)
            {
                tmprow = CNN.menucattable.NewRow();
                tmprow["MenuCatagoryID"] = 0;
                CNN.menucattable.Rows.Add(tmprow);
            }
            tmprow["section"] = 0;
            // AcceptChanges marks the added or changed category 0 row as Unchanged, so it no
            // longer counts as a pending edit.
            CNN.menucattable.AcceptChanges();

            sql = "select * from printset";
            CNN.printsettable = GlobalLib.TableFill(conn, sql, null);

            // Composite key: one printset row per pair of dish and printer.
            CNN.printsettable.PrimaryKey = new DataColumn[] { CNN.printsettable.Columns["DishID"], CNN.printsettable.Columns["printerid"] };
            // Tables are added only on the first call, while dsMenu is empty. A DataTable can
            // belong to just one DataSet, and the foreign keys below need parent and child in the
            // same set.
            if (CNN.dsMenu.Tables.Count == 0)
            {
                CNN.dsMenu.Tables.Add(CNN.menucattable);
                CNN.dsMenu.Tables.Add(CNN.menudatatable);
                CNN.dsMenu.Tables.Add(CNN.printsettable);
            }
            // DishMenu: deleting a category sets its dishes' MenuCatagoryID to null, changing a
            // category id updates its dishes, and AcceptChanges or RejectChanges on a category
            // carries over to its dishes.
            ForeignKeyConstraint fk1 = new ForeignKeyConstraint("DishMenu", CNN.menucattable.Columns["MenuCatagoryID"],
                CNN.menudatatable.Columns["MenuCatagoryID"]);
            fk1.DeleteRule = System.Data.Rule.SetNull;
            fk1.UpdateRule = System.Data.Rule.Cascade;
            fk1.AcceptRejectRule = System.Data.AcceptRejectRule.Cascade;

            // Printerset: deleting or renumbering a dish deletes or updates its printset rows.
            ForeignKeyConstraint fk2 = new ForeignKeyConstraint("Printerset", CNN.menudatatable.Columns["SubmenuID"],
                CNN.printsettable.Columns["DishID"]);
            fk2.DeleteRule = System.Data.Rule.Cascade; fk2.UpdateRule = System.Data.Rule.Cascade; fk2.AcceptRejectRule = System.Data.AcceptRejectRule.Cascade;

            ForeignKeyConstraint fk3 = new ForeignKeyConstraint("Selfcontrain", CNN.menudatatable.Columns["SubmenuID"],
                 CNN.menudatatable.Columns["parentid"]);
            fk3.DeleteRule = System.Data.Rule.Cascade;
            fk3.UpdateRule = System.Data.Rule.Cascade;
            fk3.AcceptRejectRule = System.Data.AcceptRejectRule.Cascade;

            // Each foreign key is added once; the primary key set above is a constraint too.
            if (!CNN.menudatatable.Constraints.Contains("DishMenu"))
            {
                CNN.menudatatable.Constraints.Add(fk1);
            }
            if (!CNN.printsettable.Constraints.Contains("Printerset"))
            {
                CNN.printsettable.Constraints.Add(fk2);
            }
            // Turning enforcement on checks all rows against the set's constraints and throws
            // ConstraintException if any row breaks one.
            CNN.dsMenu.EnforceConstraints = true;
        }
        
        #endregion
        #region public static void loadSPtable(ref IDbConnection conn)
        /// <summary>
        /// Loads sections, table-to-section rows, specials and special categories, and joins the
        /// last two in CNN.dsSpecial.
        /// </summary>
        public static void loadSPtable(ref IDbConnection conn)
        {
            //section 表
            string sql = "select * from sections where enable=true order by showseq, roomid";
            // Loads only enabled sections, ordered by showseq and then roomid.
            CNN.roomdatatable = GlobalLib.TableFill(conn, sql, null);
            CNN.roomdatatable.PrimaryKey = new DataColumn[] { CNN.roomdatatable.Columns["roomid"] };

            //tablesection 表
            sql = "select * from tablesections order by roomid";
            CNN.tablesectiondatatable = GlobalLib.TableFill(conn, sql, null);
            // Keyed on roomid, so tablesections must hold at most one row per room or this
            // assignment throws.
            CNN.tablesectiondatatable.PrimaryKey = new DataColumn[] { CNN.tablesectiondatatable.Columns["roomid"] };

            //spcat
            sql = "select * from special";
            CNN.specialdatatable = GlobalLib.TableFill(conn, sql, null);

            CNN.specialdatatable.TableName = "Special";
            CNN.specialdatatable.PrimaryKey = new DataColumn[] { CNN.specialdatatable.Columns["s_id"] };

            sql = "select * from spcat";
            CNN.spcattable = GlobalLib.TableFill(conn, sql, null);

            CNN.spcattable.TableName = "SpCat";
            CNN.spcattable.PrimaryKey = new DataColumn[] { CNN.spcattable.Columns["spcatid"] };
            DataSet NewRoomdataset = new DataSet("Special");
            // As with dsMenu, the tables join the shared set only while it is still empty.
            if (CNN.dsSpecial.Tables.Count == 0)
            {
                CNN.dsSpecial.Tables.Add(CNN.spcattable);
                CNN.dsSpecial.Tables.Add(CNN.specialdatatable);
            }
            // Spcecial links each special's Catagory to a spcat row. Deleting a category sets
            // Catagory to null, and renumbering it updates the specials. The name is matched
            // exactly as spelled by the Contains check below.
            ForeignKeyConstraint fk1 = new ForeignKeyConstraint("Spcecial", CNN.spcattable.Columns["spcatid"],
                CNN.specialdatatable.Columns["Catagory"]);

            fk1.DeleteRule = System.Data.Rule.SetNull;
            fk1.UpdateRule = System.Data.Rule.Cascade;
            fk1.AcceptRejectRule = System.Data.AcceptRejectRule.Cascade;
            if (!CNN.specialdatatable.Constraints.Contains("Spcecial"))
            {
                CNN.specialdatatable.Constraints.Add(fk1);
            }

            // Checks existing specials against the key; a non-null Catagory with no matching
            // spcatid makes this throw.
            CNN.dsSpecial.EnforceConstraints = true;
        }

        #endregion
        #region public static void loadQSPtable(IDbConnection conn)
        /// <summary>
        /// Loads the quick special rows, keyed on id.
        /// </summary>
        public static void loadQSPtable(IDbConnection conn){
			// 折扣 
			string sql = "select * from quickspecial" ;
            CNN.quicksptable = GlobalLib.TableFill(conn, sql, null);
            CNN.quicksptable.TableName = "QuickSpecial";
            CNN.quicksptable.PrimaryKey = new DataColumn[] { CNN.quicksptable.Columns["id"] }; 
        }

        #endregion
        #region public static void LoadManagerRight(ref IDbConnection conn)
        /// <summary>
        /// Loads the manager right rows keyed on id, so they can be found with Rows.Find.
        /// </summary>
        public static void LoadManagerRight(ref IDbConnection conn){	// 經理權限功能表
            string sql = "select * from ManagerRight";
            CNN.ManagerRightTable = GlobalLib.TableFill(conn, sql, null);
            CNN.ManagerRightTable.TableName = "ManagerRightTable";
            CNN.ManagerRightTable.PrimaryKey = new DataColumn[] { CNN.ManagerRightTable.Columns["id"] };

 		}
        #endregion
        #region public static void loadMenuCatagory(ref IDbConnection conn)
        public static void loadMenuCatagory(ref IDbConnection conn)
        {
            int intHour = DateTime.Now.Hour;
            // The categories open at this hour, replacing the table that loadMENUtable built.
            string sql = "select * from menucatagory where StartTime <= " + intHour + " and EndTime >=" + intHour + " order by ShowSeq, MenuCatagoryID";

            // The new table gets no primary key or TableName and is not added to CNN.dsMenu, so
            // the set and its foreign keys still hold the earlier table object.
            CNN.menucattable = GlobalLib.TableFill(conn, sql, null);
        }
        #endregion
        #region public static void loadRATEinfo(ref IDbConnection conn)
        /// <summary>
        /// Reads settings from the first description row; if that table is empty, row 0 does not
        /// exist and the first read throws to the caller.
        /// </summary>
        public static void loadRATEinfo(ref IDbConnection conn)
        {
			string sql = "select * from description";
            CNN.destb  = GlobalLib.TableFill(conn, sql, null);
            CNN.specialtext = CNN.destb.Rows[0]["specialtext"].ToString(); 
			CNN.specialtext2 = CNN.destb.Rows[0]["specialtext2"].ToString(); 
			try
			{
                // Rates are stored as percentages, so a taxrate of 6.5 becomes 0.065. A null or
                // non-numeric value fails the conversion, shows a message and falls back to 0.06;
                // the other three rates fall back to 0.
                CNN.TAX  = Convert.ToDouble(CNN.destb.Rows[0]["taxrate"]) / 100;
			}
			catch(Exception e)
			{
				MessageBox.Show("Rate Cannot be empty! Please contact Technical support Immidiately!");
                CNN.TAX  = 0.06;
			}
			try
			{
                CNN.TAX1  = Convert.ToDouble(CNN.destb.Rows[0]["taxrate1"]) / 100;
			}
			catch(Exception e)
			{
				MessageBox.Show("Rate Cannot be empty! Please contact Technical support Immidiately!");
				CNN.TAX1  = 0;
			}
			try
			{
                CNN.TAX2  = Convert.ToDouble(CNN.destb.Rows[0]["taxrate2"]) / 100;
			}
			catch(Exception e)
			{
				MessageBox.Show("Rate Cannot be empty! Please contact Technical support Immidiately!");
				CNN.TAX2  = 0;
			}
			try
			{
                CNN.TAX3  = Convert.ToDouble(CNN.destb.Rows[0]["taxrate3"]) / 100;
			}
			catch(Exception e)
			{
				MessageBox.Show("Rate Cannot be empty! Please contact Technical support Immidiately!");
				CNN.TAX3  = 0;
			}
            // The version column is read as a date and kept as a short date string in the current
            // culture; a null value throws here.
            CNN.PosDbVersion = Convert.ToDateTime(CNN.destb.Rows[0]["Dbversion"]).ToShortDateString();

            try
            {
                // Any failure while reading either display flag leaves it false.
                CNN.blnPrintSeq = CNN.GetBoolean(CNN.destb.Rows[0]["printseq"]);
            }
            catch (Exception e)
            {
                CNN.blnPrintSeq = false;
            }
            try
            {
                CNN.blnShowSeq = CNN.GetBoolean(CNN.destb.Rows[0]["showseq"]);
            }
            catch (Exception e)
            {
                CNN.blnShowSeq = false;
            }

            try
            {
                // Convert.ToString turns DBNull into an empty string, so the fallback in this
                // block and the next applies only when the read itself fails, such as when the
                // column is absent. A null PrefixString therefore gives an empty prefix, not
                // '***'.
                GlobalConstants.strComboSeparator = Convert.ToString(CNN.destb.Rows[0]["ComboSeparator"]);
            }
            catch (Exception e)
            {
                GlobalConstants.strComboSeparator = "";
            }

            try
            {
                GlobalConstants.preStringOfSubItem = Convert.ToString(CNN.destb.Rows[0]["PrefixString"]);
            }
            catch (Exception e)
            {
                GlobalConstants.preStringOfSubItem = "***";
            }

            try
            {
                // A null, non-numeric or missing MaxNumber falls back to 5.
                GlobalConstants.intMaxNumber = Convert.ToInt32(CNN.destb.Rows[0]["MaxNumber"]);
            }
            catch (Exception e)
            {
                GlobalConstants.intMaxNumber = 5;
            }

            CNN.isEatinAdjustPricedChecked = Convert.ToBoolean(CNN.destb.Rows[0]["AdjustPrice"]);
            // DBNull.ToString gives an empty string, so a null AdjustAmount yields 0 instead of a
            // failed conversion.
            if (CNN.destb.Rows[0]["AdjustAmount"].ToString() == "")
            {
                CNN.eatinAdjustAmount = 0;
            }
            else
            {
                CNN.eatinAdjustAmount = Convert.ToDouble(CNN.destb.Rows[0]["AdjustAmount"]);
            }

            CNN.isWalkinAdjustPricedChecked = Convert.ToBoolean(CNN.destb.Rows[0]["AdjustPriceWalkin"]);
            if (CNN.destb.Rows[0]["AdjustAmount"].ToString() == "")
            {
                CNN.walkinAdjustAmount = 0;
            }
            else
            {
                CNN.walkinAdjustAmount = Convert.ToDouble(CNN.destb.Rows[0]["AdjustAmount"]);
            }

            // From here on there is no fallback: a null or missing value throws, and the table
            // name and key set at the end are then never applied. tiprate is a percentage, so 15
            // becomes 0.15.
            CNN.tiprate = Convert.ToDouble(CNN.destb.Rows[0]["tiprate"]) / 100;
            CNN.bagprinter = Convert.ToInt32(CNN.destb.Rows[0]["bagprinter"]);
            CNN.reportprinter = Convert.ToInt32(CNN.destb.Rows[0]["reportprinter"]);
            CNN.TodaysIDprinter = Convert.ToInt32(CNN.destb.Rows[0]["TodaysIDprinter"]);
            CNN.TodaysIDPrint = Convert.ToBoolean(CNN.destb.Rows[0]["TodaysIDprint"]);
            CNN.automapprinting = CNN.GetBoolean(CNN.destb.Rows[0]["autoprintmap"]);
            CNN.mindelcharamt = Convert.ToInt32(CNN.destb.Rows[0]["DminForcharge"]);
            CNN.destb.TableName = "Rate Info";
            CNN.destb.PrimaryKey = new DataColumn[] { CNN.destb.Columns["ID"] };
		}
        #endregion
	}
}
