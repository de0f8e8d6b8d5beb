/*
 * Maps image MIME types and file extensions to GDI+ codecs and formats, and holds the program's
 * shared static state: the connection string, printer settings, restaurant details and setting-key
 * constants. ImageFormatUtils builds its codec list and its format table once, in its static
 * constructor. Its lookups go from a MIME type or extension to an ImageCodecInfo, then through
 * FromID to an ImageFormat. In CNN, getsettinginfo reads the application config, the setting XML
 * and the description table. It adjusts connStr, fills the printer tables and printer IDs, and
 * sets GlobalConstants.blnHasAddPackageTB. getresinfo reads a resource assembly and builds the
 * address strings, using the newline fields in GlobalConstants, whose mutable static fields any
 * code may read or overwrite.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Configuration;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;

namespace Printtool
{
    /// <summary>
    /// This class is for converting between different image format
    /// </summary>
    public sealed class ImageFormatUtils
    {
        /// <summary>
        /// Runs once, before the first use of any static member. It merges encoders and decoders
        /// into one codec list keyed by Clsid, then fills the format table from the built-in
        /// ImageFormat properties.
        /// </summary>
        static ImageFormatUtils()
        {
            ImageCodecInfo[] codecInfo = ImageCodecInfo.GetImageEncoders();
            if (codecInfo == null)
                codecInfo = new ImageCodecInfo[1];
            ImageCodecInfo[] codecInfo2 = ImageCodecInfo.GetImageDecoders();
            if (codecInfo2 == null)
                codecInfo2 = new ImageCodecInfo[1];

            ImageCodecInfo ici;
            // The capacity is the sum of both counts, an upper bound on the number of distinct
            // codecs.
            Hashtable table = new Hashtable(codecInfo.Length + codecInfo2.Length);
            for (int i = 0; i <= codecInfo.Length - 1; i++)
            {
                ici = codecInfo[i];
                table.Add(ici.Clsid, ici);
            }

            for (int i = 0; i <= codecInfo2.Length - 1; i++)
            {
                ici = codecInfo2[i];
                // A codec that both encodes and decodes has the same Clsid in both arrays, so it
                // is kept once. The encoder's entry wins because encoders are added first.
                if (!table.ContainsKey(ici.Clsid))
                    table.Add(ici.Clsid, ici);
            }

            codecs = new ImageCodecInfo[table.Count];
            // The order of codecs follows Hashtable enumeration, not the order GDI+ returned. When
            // several codecs match a MIME type or extension, the lookups below return whichever
            // comes first in this order.
            table.Values.CopyTo(codecs, 0);
            // If reflection fails, the empty catch leaves formats null or only partly filled.
            // FromID copes with both cases by building a new ImageFormat.
            try
            {
                Type t = typeof(ImageFormat);
                // Only public static properties are read, such as Png or Jpeg. The check below
                // keeps just those whose type is ImageFormat itself.
                System.Reflection.PropertyInfo[] properties = t.GetProperties(System.Reflection.BindingFlags.Static | System.Reflection.BindingFlags.Public);
                formats = new Hashtable(properties.Length);
                for (int i = 0; i <= properties.Length - 1; i++)
                {
                    System.Reflection.PropertyInfo pi = properties[i];
                    if (pi.PropertyType == t)
                    {
                        ImageFormat format = (ImageFormat)pi.GetValue(null, null);
                        // Keyed by Guid, so FromID can hand back the shared built-in instance
                        // rather than a new object.
                        formats.Add(format.Guid, format);
                    }
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Get the specified image format
        /// </summary>
        /// <param name="formatID"></param>
        /// <returns></returns>
        public static ImageFormat FromID(Guid formatID)
        {
            // The result is never null. An unknown Guid, or a table that was never built, gives a
            // fresh ImageFormat wrapping that Guid. A known Guid, such as the one for PNG, returns
            // the same instance as ImageFormat.Png.
            if (formats == null || !formats.ContainsKey(formatID))
                return new ImageFormat(formatID);
            return (ImageFormat)formats[formatID];
        }

        /// <summary>
        /// Get ImageCodecInfo from a given mime-type. returns null if not found
        /// </summary>
        /// <param name="mimeType"></param>
        /// <returns></returns>
        public static ImageCodecInfo CodecFromMime(string mimeType)
        {
            // An empty string also throws ArgumentNullException, not ArgumentException.
            if (mimeType == null || mimeType.Length == 0)
                throw new ArgumentNullException("mimeType");
            for (int i = 0; i <= codecs.Length - 1; i++)
            {
                // The compare ignores case, so "IMAGE/PNG" matches "image/png". The first codec in
                // list order that matches is returned.
                if (0 == string.Compare(codecs[i].MimeType, mimeType, true))
                    return codecs[i];
            }
            return null;
        }

        /// <summary>
        /// Get imageFormat from Mime-type. Returns null if not supported
        /// </summary>
        /// <param name="mimeType"></param>
        /// <returns></returns>
        public static ImageFormat FromMime(string mimeType)
        {
            if (mimeType == null || mimeType.Length == 0)
                throw new ArgumentNullException("mimeType");
            // Returns null only when no codec has this MIME type. Otherwise FromID always yields a
            // format.
            ImageCodecInfo ici = CodecFromMime(mimeType);
            if (ici == null)
                return null;
            return FromID(ici.FormatID);
        }

        /// <summary>
        /// Get imagCodecInfo from a given filename. Returns null if not supported
        /// </summary>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static ImageCodecInfo CodecFromExtension(string filename)
        {
            if (filename == null || filename.Length == 0)
                throw new ArgumentNullException("filename");
            // Uses the last dot, so "photo.backup.png" is looked up by "png".
            int pos = filename.LastIndexOf('.');
            // A name with no dot has no extension and gives null.
            if (-1 == pos)
                return null;

            // Codec FilenameExtension holds semicolon-separated patterns such as "*.JPG;*.JPEG".
            // The extension is turned into the same "*.ext" shape so it can be compared whole.
            string ext = "*." + filename.Substring(pos + 1);
            for (int i = 0; i <= codecs.Length - 1; i++)
            {
                string[] exts = codecs[i].FilenameExtension.Split(';');
                for (int j = 0; j <= exts.Length - 1; j++)
                {
                    // Ignores case, so "*.png" matches a codec listing "*.PNG".
                    if (0 == string.Compare(exts[j], ext, true))
                        return codecs[i];
                }
            }
            return null;
        }

        /// <summary>
        /// Get ImageFormat from a given filename. Returns null if not supported
        /// </summary>
        /// <param name="filename"></param>
        /// <returns></returns>
        public static ImageFormat FromExtension(string filename)
        {
            if (filename == null || filename.Length == 0)
                throw new ArgumentNullException("filename");
            // Null is returned only when no codec claims the extension. Otherwise the format comes
            // from FromID and is never null.
            ImageCodecInfo ici = CodecFromExtension(filename);
            if (null == ici)
                return null;
            return FromID(ici.FormatID);
        }

        /// <summary>
        /// The private constructor prevents instances; everything is reached through the static
        /// members.
        /// </summary>
        private ImageFormatUtils()
        {
        }

        /// <summary>
        /// Filled once by the static constructor and read by CodecFromMime and CodecFromExtension.
        /// </summary>
        private static ImageCodecInfo[] codecs;
        /// <summary>
        /// Maps a format Guid to the built-in ImageFormat instance. It is null if reflection failed
        /// before the table was created.
        /// </summary>
        private static Hashtable formats;
    }


    /// <summary>
    /// This class used to get the data from server
    /// </summary>
    public sealed class CNN
    {
        #region General
        // database information
        public static string dbdir = string.Empty;

        // restaurant information

        public static string RESTARAUNT = string.Empty;
        /// <summary>
        /// Holds the first three characters of telinfo; set by getresinfo.
        /// </summary>
        public static string currentAreaCode = String.Empty;
        /// <summary>
        /// This field and the others down to Origin stay empty until getresinfo fills them from the
        /// resource assembly.
        /// </summary>
        public static string resname = String.Empty;
        public static string resname2 = String.Empty;
        public static string streetname = String.Empty;
        public static string cityname = String.Empty;
        public static string statename = String.Empty;
        public static string zipcode = String.Empty;
        public static string telinfo = String.Empty;
        public static string faxinfo = String.Empty;
        /// <summary>
        /// Street on one line, then "city, state zip" on the next line, as built by getresinfo.
        /// </summary>
        public static string address = String.Empty;
        public static string email = String.Empty;
        /// <summary>
        /// A one-line form, "street, city zip", without the state.
        /// </summary>
        public static string Origin = String.Empty;

        /// <summary>
        /// Default value only. getsettinginfo passes it by reference to GlobalLib.builtconstr
        /// together with dbdir, so GetConnectionString returns whatever that call leaves here.
        /// </summary>
        public static string connStr = "password=<db-password>; database=posdata; pooling=false";
        public static string DBname = "";
        #endregion 


        #region Tables

        /// <summary>
        /// Taken from the PrinterSetting table of the setting XML. It is null if that table is
        /// absent.
        /// </summary>
        public static System.Data.DataTable printertb;
        /// <summary>
        /// Non-null only when the setting XML has this table with more than four columns.
        /// </summary>
        public static System.Data.DataTable additionalPackageTB;

        #endregion





        /// <summary>
        /// Printer ID for insert bag NO
        /// </summary>
        public static int bagprinter;

        /// <summary>
        /// print for transactionstat
        /// </summary>

        public static int reportprinter;

        /// <summary>
        /// Get server setting
        /// </summary>
        public static void getsettinginfo()
        {
            // GetValue throws when the DBdir key is missing from appSettings. The catch turns that
            // into an empty dbdir, and the connection string is still built from it below.
            AppSettingsReader ar = new AppSettingsReader();
            try
            {
                dbdir = Convert.ToString(ar.GetValue("DBdir", typeof(String)));
            }
            catch (Exception)
            {
                dbdir = "";
            }
            GlobalLib.builtconstr(dbdir, ref connStr);

            try
            {
                System.Data.DataSet settingxml = new DataSet("setting");
                // Any exception from reading the XML, or from a missing PrinterSetting table, goes
                // to the outer empty catch. That skips the package-table check, so
                // blnHasAddPackageTB keeps its earlier value.
                GlobalFunctions.SafeSettingXmlRead(settingxml);

                printertb = settingxml.Tables["PrinterSetting"];

                // If PrinterSetting is missing, printertb is null and this call throws into the
                // outer catch.
                printertb.AcceptChanges();

                try
                {
                    additionalPackageTB = settingxml.Tables["AdditionalPackageSeeting"];


                    if (additionalPackageTB == null)
                    {
                        GlobalConstants.blnHasAddPackageTB = false;
                    }
                    else
                    {
                        // A table with four or fewer columns is treated as unusable. It is removed
                        // from the dataset, the field is cleared and the flag is set to false. For
                        // example, four columns gives false and five gives true.
                        if (additionalPackageTB.Columns.Count <= 4)
                        {
                            settingxml.Tables.Remove("AdditionalPackageSeeting");
                            additionalPackageTB = null;
                            GlobalConstants.blnHasAddPackageTB = false;
                            settingxml.AcceptChanges();
                        }
                        else
                        {
                            GlobalConstants.blnHasAddPackageTB = true;
                        }
                    }
                }
                catch
                {
                    GlobalConstants.blnHasAddPackageTB = false;
                }
            }
            catch
            {

            }

            // From here on nothing is caught. A failure to connect or to query the description
            // table reaches the caller after the settings above have already been applied.
            IDbConnection sqlconn = GlobalLib.InitDB(GetConnectionString());

            DataTable descriptiontb;
            string sqlstatement = "Select * from description";
            descriptiontb = GlobalLib.TableFill(sqlconn, sqlstatement, null);

            // Sets the ID column as the primary key of the in-memory table.
            descriptiontb.PrimaryKey = new DataColumn[] { descriptiontb.Columns["ID"] };
            // The data is already in memory, so the connection can close before the values are
            // read.
            sqlconn.Close();

            // Only the first row is used. When the table is empty, bagprinter and reportprinter
            // keep their previous values, 0 if never set.
            if (descriptiontb.Rows.Count > 0)
            {
                // Convert.ToInt32 throws InvalidCastException if either column holds DBNull.
                bagprinter = Convert.ToInt32(descriptiontb.Rows[0]["bagprinter"]);
                reportprinter = Convert.ToInt32(descriptiontb.Rows[0]["reportprinter"]);
            }
            

        }

        /// <summary>
        /// Returns connStr as it stands. Before getsettinginfo runs, that is still the default
        /// value.
        /// </summary>
        public static string GetConnectionString()
        {
            return connStr;
        }

        /// <summary>
        /// Get resource information from server
        /// </summary>
        public static void getresinfo()
        {
            // Loading the assembly by name throws if it cannot be found, and getresinfo does not
            // catch that.
            System.Reflection.Assembly myasm = System.Reflection.Assembly.Load("RaldevelRes");
            System.Resources.ResourceManager rm = new System.Resources.ResourceManager("RaldevelRes.resinfo", myasm);

            // ResourceManager.GetObject returns null for a missing key, so ToString throws here.
            // These seven keys are required, unlike ResName2 and Email, which are guarded below.
            resname = rm.GetObject("ResName").ToString();
            streetname = rm.GetObject("StreetName").ToString();
            cityname = rm.GetObject("CityName").ToString();
            statename = rm.GetObject("StateName").ToString();
            zipcode = rm.GetObject("Zipcode").ToString();
            telinfo = rm.GetObject("Telinfo").ToString();
            faxinfo = rm.GetObject("Faxinfo").ToString();
            // Reset on every call so that repeated calls do not append to an old address.
            address = string.Empty;

            if (streetname.Trim() != string.Empty)
            {
                address = streetname.Trim();
            }

            // The city, state and zip line is added only when there is a street. With an empty
            // street, address stays empty even if the city is set.
            if (address != string.Empty && (cityname.Trim() != string.Empty || statename.Trim() != string.Empty || zipcode.Trim() != string.Empty))
            {
                address = address + GlobalConstants.sLF;

                if (cityname.Trim() != string.Empty)
                {
                    address = address + cityname.Trim() + ", ";
                }

                if (statename.Trim() != string.Empty)
                {
                    address = address + statename.Trim() + " ";
                }

                if (zipcode.Trim() != string.Empty)
                {
                    address = address + zipcode.Trim() + ",";
                }

                // Drops the final separator character. Trace with street "A", city "B", state "C"
                // and zip "D": the text is "A\nB, C D,", which becomes "A\nB, C D".
                address = address.Substring(0, address.Length - 1);
            }

            try
            {
                // ResName2 is optional. A missing key makes ToString throw, and the catch leaves
                // it empty.
                resname2 = rm.GetObject("ResName2").ToString();
            }
            catch (Exception)
            {
                resname2 = "";
            }

            try
            {
                // Email is optional too, and it is trimmed.
                email = rm.GetObject("Email").ToString().Trim();
            }
            catch (Exception)
            {
                email = "";
            }

            Origin = string.Empty;
            // Unlike address, Origin is built even without a street, and it leaves out the state.
            if (streetname.Trim() != string.Empty || cityname.Trim() != string.Empty || zipcode.Trim() != string.Empty)
            {
                if (streetname.Trim() != string.Empty)
                {
                    Origin = Origin + streetname.Trim() + ", ";
                }

                if (cityname.Trim() != string.Empty)
                {
                    Origin = Origin + cityname.Trim() + " ";
                }

                if (zipcode.Trim() != string.Empty)
                {
                    Origin = Origin + zipcode.Trim() + ",";

                }
                // Drops the last character. Trace with street "A", city "B" and zip "D": "A, B D,"
                // becomes "A, B D".
                Origin = Origin.Substring(0, Origin.Length - 1);
            }

            // The heading is the name, then CRLF, then address. It stays empty when there is no
            // name, and it ends in CRLF when the name is set but address is empty.
            RESTARAUNT = resname;
            if (resname != string.Empty)
            {
                RESTARAUNT = RESTARAUNT + GlobalConstants.CRLF + address;
            }

            // A telinfo of seven digits gives its first three digits here. A telinfo shorter than
            // three characters gives an empty area code.
            if (telinfo.Length >= 3)
            {
                currentAreaCode = telinfo.Substring(0, 3);
            }
            else
            {
                currentAreaCode = "";
            }


        }



    }

    /// <summary>
    /// This class is for GlobalConstants
    /// </summary>
    public sealed class GlobalConstants
    {
        #region Appliction edition constants
        /// <summary>
        /// Application edition: Standard
        /// </summary>
        public const string APP_EDITION_STANDARD = "STND";

        /// <summary>
        /// Application edition: CALL(Caller ID)
        /// </summary>
        public const string APP_EDITION_CALLER_ID = "CALL";

        /// <summary>
        /// Application edition: CUST(Customer itself make order)
        /// </summary>
        public const string APP_EDITION_CUSTOMER_SELF_MAKE_ORDER = "CUST";
        #endregion

        #region File name constants

        /// <summary>
        /// Setting xml file
        /// </summary>
        public const string SETTING_XML = "setting.xml";

        /// <summary>
        /// Temp setting xml file
        /// </summary>
        public const string TMP_SETTING_XML = "setting.tmp.xml";

        /// <summary>
        /// Locked xml file
        /// </summary>
        public const string TEMP_LOCKED_XML = "locked.xml";
        #endregion

        #region Key name

        #region Key setting of PrintDetail
        /// <summary>
        /// Key for special setting
        /// </summary>
        public const string KEY_SPECIAL_SETTING = "specialsetting";

        /// <summary>
        /// Sort by key
        /// </summary>
        public const string KEY_SPECIAL_SORT_BY = "sortBy";

        /// <summary>
        /// Sort By english name value
        /// </summary>
        public const string VALUE_SORT_SPECIAL_BY_EN_NAME = "name";

        /// <summary>
        /// Sort by ID value
        /// </summary>
        public const string VALUE_SORT_SPECIAL_BY_ID = "id";
        #endregion

        #region KEYS
        /// <summary>
        /// Constants in this and the next region are key names under which settings are stored and
        /// looked up, not the setting values.
        /// </summary>
        public const string KEY_APP_SETTING = "appsetting";
        public const string KEY_PAY_WARNING = "payWarning";
        public const string ENABLE_CASH_REGISTER = "EnableCashRegister";
        public const string KEY_VOID_CC_TRANX_W_INVALID_ZIP = "voidCCTranxWithInvalidZIP";

        // For invoice number in Income Detail report
        public const string KEY_SHOW_INVOICE_NUMBER_IN_REPORTS = "ShowInvoiceNumbInReport";
        #endregion

        #region Key Constants

        public const string TABLE_FONT_SIZE_IN_RECEIPT = "TableFontSize";
        public const string START_NO_FOR_EVERYDAY = "StartNoEveryday";
        public const string FONT_SIZE_FOR_SPECIAL_REQUEST_ENGLISH = "EnglishFontSizeForSpecialRequest";
        public const string FONT_SIZE_FOR_SPECIAL_REQUEST_CHINESE = "ChineseFontSizeForSpecialRequest";
        public const string NUM_OF_COPY_IN_CASH = "NumberOfCopyInCashierRegisterCashier";
        public const string BIZ_DAY_START_TIME = "6 am";
        public const string SEPARATE_ORDER_NO_EACH_ORDERTYPE = "SeparateOrderNoForEachOrdertype";
        public const string SECTION_ID_FOR_EATIN = "SectionIdForEatin";
        public const string SECTION_ID_FOR_CARRYOUT = "SectionIdForCarryout";
        public const string REQUIRED_PASSWORD_FOR_CASHIER = "RequiredPasswordForCashier";
        public const string LANGUAGE_FOR_SALETYPE_ON_CHECK = "LanguageForSaletypeOnCheck";
        public const string TEXT_FOR_TIP = "TextForTip";
        public const string AUTO_ADD_TIP = "AutoAddTipToDineinOrder";
        public const string MANAGER_CAN_LOGIN_AS_CASHIER = "ManagerCanLoginAsCashier";
        public const string CUST_MODE_SETTING = "CUSTModeSetting";
        public const string CREATE_NEW_ORDER_WHEN_PRINT_ADDRESS = "CreateNewOrderWhenPrintAddress";
        public const string TERMINAL_PAY = "TerminalPay";
        public const string PRINT_TIME_WHEN_PRINT_ADDRESS = "PrintTimeWhenPrintAddress";
        public const string SHOW_PRICE_WHEN_PRINT_ADDRESS = "ShowPriceWhenPrintAddress";
        public const string DEFAULT_ADD_TAX_WHEN_PRINT_ADDRESS = "DefaultAddTaxWhenPrintAddress";
        public const string CLEAR_INFO_AFTER_PRINT_ADDRESS = "ClearInfoAfterPrintAddress";
        public const string CONFIRM_BEFORE_EXIT = "ConfirmBeforeExit";
        public const string TOGO_PRINT_BLACK = "TOGOPrintBlack";
        public const string EMPLOYEE_DISPLAY_PASSWORD = "EmployeeDisplayPassword";
        public const string CLOSE_BATCH_WARN = "CloseBatchWarn";
        public const string SHOW_BATCH_CLOSE_FORCE = "ShowBatchCloseForce";
        public const string CANADA_TAX = "CanadaTax";
        public const string PRINT_OrderID_IN_CREDIT = "PrintOrderIDInCredit";
        public const string ZIP_CITY = "ZipCity";
        public const string REQUIRE_PASSWORD_DELIVERY_ASSIGN = "RequirePasswordDeliveryAssign";
        public const string REQUIRE_PASSWORD_PAYORDER = "RequirePasswordPayorder";
        public const string REQUIRE_PASSWORD_EDITORDER = "RequirePasswordEditorder";
        public const string ADDRESS_UPPER_CASE = "AddressUpperCase";
        public const string PRINT_CUSTOMER_FOR_TOGO_WAIT = "PrintCustomerForTogoWait";
        public const string HOST_NEED_DIRECT_ORDER = "HostNeedDirectOrder";
        public const string WAITER_TRANSFER_NEED_PASSWORD = "WaiterTransferNeedPassword";
        public const string CREDIT_CARD_PAYMENT_PRINT_WAITER = "CreditCardPaymentPrintWaiter";
        public const string DELIVER_ADDRESS_BOLD = "DeliverAddressBold";
        public const string AFTER_NUMBER = "AfterNumber";
        public const string PRINT_CHECK = "PrintCheck";
        public const string PRINT_TIPS_W_COUNT_TAX = "PrintTipsWCountTax";
        public const string PRINT_DINE_IN_TPS = "PrintDineInTip";
        public const string DENY_CHANGE_DINE_IN_TYPE = "DenyChangeDineInType";
        public const string INCOMEREPORT_INCLUDE_DLCHARGE = "IncomeReportIncludeDLCharge";
        /// <summary>
        /// Holds the same text as the table name getsettinginfo looks up in the setting XML.
        /// </summary>
        public const string ADDITIONAL_PACKAGE_SETTING = "AdditionalPackageSeeting";
        public const string PRINT_TOTAL_NO = "PrintTotalNo";
        public const string BATCH_CLOSE = "BatchClose";
        public const string WELCOME_MESSAGE = "WelcomeMessage";
        public const string MESSAGE_THANKYOU = "MessageAfterPrintTicket";
        public const string DEFAULT_DESCRIPTION = "MessageForItemWithNoDescription";
        public const string PICTURE_LOCATION = "PictureLocation";
        public const string PICTURE_FORMAT = "PictureFormat";
        public const string PICTURE_MOVE_SPEED = "PictureMoveSpeed";
        public const string DEFAULT_SMALL_PIC = "DefaultSmallPicture";
        public const string DEFAULT_LARGE_PIC = "DefaultLargePicture";
        public const string ENABLE_NEW_ORDER_BUTTON = "EnableNewOrderButton";
        public const string DINEIN_PRINTING_CONTROL = "DineInPrintingControl";
        public const string CARRYOUT_PRINTING_CONTROL = "CarryOutPrintingControl";
        public const string ENGLISH_SIZE_IN_PACKAGE = "EnglishFontSizeInPackage";
        public const string MAIN_SCREEN_PICTURE = "MainScreenPicture";
        public const string SHOW_PHONE_SCREEN_FOR_WAIT = "ShowPhoneScreenForWait";
        public const string SHOW_PHONE_SCREEN_FOR_PICKUP = "ShowPhoneScreenForPickup";
        public const string DELIVERY_COST_PRINT = "DeliveryCostPrint";
        public const string NEED_PASSWORD_FOR_OPERATION = "NeedPasswordForOperation";
        public const string NEED_ADMIN_PASSWORD_FOR_DISCOUNT = "NeedAdminPasswordForDiscount";
        public const string NO_NEED_PASSWORD_FOR_DINE_IN = "NoNeedPasswordForDineIn";
        public const string ONCE_NEED_PASSWORD_FOR_DINE_IN = "OnceNeedPasswordForDineIn";
        public const string CHECK_PRINT_COUNT = "CheckPrintCount";
        public const string ADD_TAX_FOR_DINE_IN_ONLY = "AddTaxForDineInOnly";
        public const string IS_ENABLE_VISA = "IsEnableVisa";
        public const string IS_ENABLE_MAST = "IsEnableMast";
        public const string IS_ENABLE_AE = "IsEnableAE";
        public const string IS_ENABLE_DIS = "IsEnableDis";
        public const string IS_ENABLE_CHECK = "IsEnableCheck";
        public const string IS_ENABLE_ATM = "IsEnableATM";
        public const string IS_ENABLE_DINER = "IsEnableDiner";
        public const string IS_ENABLE_GIFT = "IsEnableGift";
        public const string IS_ENABLE_COM = "IsEnableCom";
        public const string IS_ENABLE_CARTE = "IsEnableCarte";
        public const string IS_ENABLE_ACCT = "IsEnableAcct";
        public const string IS_ENABLE_VISA_OPEN = "IsEnableVisaOpen";
        public const string IS_ENABLE_MAST_OPEN = "IsEnableMastOpen";
        public const string IS_ENABLE_AE_OPEN = "IsEnableAEOpen";
        public const string IS_ENABLE_DIS_OPEN = "IsEnableDisOpen";
        public const string IS_ENABLE_CHECK_OPEN = "IsEnableCheckOpen";
        public const string IS_ENABLE_ATM_OPEN = "IsEnableATMOpen";
        public const string IS_ENABLE_DINER_OPEN = "IsEnableDinerOpen";
        public const string IS_ENABLE_GIFT_OPEN = "IsEnableGiftOpen";
        public const string IS_ENABLE_COM_OPEN = "IsEnableComOen";
        public const string IS_ENABLE_CARTE_OPEN = "IsEnableCarteOpen";
        public const string IS_ENABLE_ACCT_OPEN = "IsEnableAcctOpen";
        public const string IS_ENABLE_CASH_OPEN = "IsEnableCashOpen";

        #endregion

        #endregion

        #region Order type constants

        /// <summary>
        /// Order type : delivery=0
        /// </summary>
        public const int ORDER_TYPE_DELIVERY = 0;

        /// <summary>
        /// Order type : dinein=1
        /// </summary>
        public const int ORDER_TYPE_DINE_IN = 1;

        /// <summary>
        /// Order type : waitorder=2
        /// </summary>
        public const int ORDER_TYPE_WAIT = 2;

        /// <summary>
        /// Order type : pickup=3
        /// </summary>
        public const int ORDER_TYPE_PICKUP = 3;

        /// <summary>
        /// Order type : buffet=4
        /// </summary>
        public const int ORDER_TYPE_BUFFET = 4;

        #endregion

        #region XML Setting

        // Setting information saved in XML File.

        #region Print Setting

        #region Device Setting

        #region Backup Setting

        public const string AUTO_BACKUP_SETTING = "AutoBackupSetting";

        #endregion

        #region Print Detail
        /// <summary>
        /// Unlike the constants above, this and the fields below are mutable static defaults shared
        /// by the whole process, and any code may overwrite them.
        /// </summary>
        public static bool IsDirectPayWithoutPrintingPackage = false;
        #endregion

        #endregion

        #endregion

        #region Add-odns
        /// <summary>
        /// Defaults to true until other code changes it.
        /// </summary>
        public static bool bPrintPackage = true;

        public static bool ContinusReadFromSerial = true;

        /// <summary>
        /// getresinfo joins the restaurant name and address with this value to form RESTARAUNT.
        /// </summary>
        public static string CRLF = "\r\n";

        public static char cCRLF = '\r';
        public static char cCR = '\r';
        public static char cLF = '\n';

        /// <summary>
        /// getresinfo places this between the street line and the city, state and zip line of
        /// address.
        /// </summary>
        public static string sLF = "\n";

        #region Font Size Setting

        #region Key Constants

        public static string FONT_SIZE_FOR_VOIDED_EN = "fontSizeForVoidedEn";
        public static string FONT_SIZE_FOR_VOIDED_CN = "fontSizeForVoidedCn";

        #endregion

        #endregion

        #region Dining and Tax Setting

        #region Key Constant

        public static string GST_TAX = "GstTax";
        public static string PST_TAX = "PstTax";
        #endregion

        #endregion

        #region Blank Number

        #region key constants
        public static string PRE_DELIVERY = "PreDelivery";
        public static string PRE_DINEIN = "PreDinein";
        public static string PRE_WAIT = "PreWait";
        public static string PRE_PICKUP = "PrePickup";
        public static string PRE_BUFFET = "PreBuffet";
        public static string BLANK_NO = "BlankNo";
        /// <summary>
        /// An int default of 3, stored next to the blank-number key names.
        /// </summary>
        public static int blnBlankNo = 3;
        #endregion

        #endregion

        #region Start NO for Every type of order
        public static bool blnSeparateNoForEachType = false;
        /// <summary>
        /// Starts at page 1.
        /// </summary>
        public static int intCurrentPageNo = 1;
        /// <summary>
        /// Default section IDs are 1 for eat-in and 2 for carry-out, next to the SectionIdForEatin
        /// and SectionIdForCarryout keys.
        /// </summary>
        public static int intSectionIdforEatin = 1;
        public static int intSectionIdforCarryout = 2;
        public static string strCustomerName = "";
        #endregion

        #region Check NO
        public static bool blnRequiredPasswordForCashier = false;
        #endregion

        public static int intLanguageForSaletypeOnCheck = 0;

        public static string txtTip = "Tip";
        public static bool blnCashierLogin = false;
        public static bool blnAutoAddTip = false;

        /// <summary>
        /// -1 means no cashier is set, since it is outside the range of real IDs.
        /// </summary>
        public static int CurrentCashierID = -1;

        public static bool blnManagerCanLoginAsCashier = false;

        #region CUST
        public static bool blnCreateNewOrderWhenPrintAddress = false;
        public static bool blnTerminalPay = false;

        public static bool blnPrintTimeWhenPrintAddress = false;
        public static bool blnShowPriceWhenPrintAddress = false;
        public static bool blnDefaultAddTaxWhenPrintAddress = true;
        public static bool blnClearInfoAfterPrintAddress = true;
        public static bool blnConfirmBeforeExit = true;
        public static bool blnTOGOPrintBlack = true;

        public static bool blnEmployeeDisplayPassword = true;

        public static bool blnCloseBatchWarn = false;
        public static bool blnShowBatchCloseForce = false;

        public static bool blnCanadaTax = false;

        public static bool blnPrintOrderIDInCredit = false;

        public static bool blnZipCity = false;

        public static bool blnRequirePasswordDeliveryAssign = false;
        public static bool blnRequirePasswordPayorder = false;
        public static bool blnRequirePasswordEditorder = false;

        public static bool blnAddressUpperCase = false;

        public static bool blnPrintCustomerForTogoWait = false;

        public static bool blnHostNeedDirectOrder = false;
        public static bool blnWaiterTransferNeedPassword = false;

        public static bool blnCreditCardPaymentPrintWaiter = true;

        public static bool blnDeliverAddressBold = true;

        public static bool blnAfterNumber = false;

        public static bool blnPrintCheckAllTheTime = false;

        public static bool blnchkPrintTipsWCountTax = false;

        public static bool blnDenyChangeDineInType = false;

        public static bool blnPrintDineInTip = false;

        // For including delivery charge in income report
        public static bool blnIncomeReportIncludeDLCharge = false;

        /// <summary>
        /// getsettinginfo sets this to true only when the additional package table exists with more
        /// than four columns, and to false when the table is missing, too narrow or fails to read.
        /// </summary>
        public static bool blnHasAddPackageTB = false;

        // For showing the number of items in the receipt
        public static bool blnPrintTotalNo = true;

        #region Close Batch
        public static bool CloseBatchFlag = true;
        #endregion

        public static string strWelcome = "Before take an order, please take a minute to help us to identify your information for our future reference!";
        public static string strThank = "Please take your ticket and pay to cashier!";
        public static string strDefaultDesc = "Sorry! No description is available right now.";
        /// <summary>
        /// Static initializers run on first access to GlobalConstants. This path is built from the
        /// application's startup folder with the subfolders "CUST Mode" and "First Page".
        /// </summary>
        public static string strPicLocation = System.IO.Path.GetFullPath(System.Windows.Forms.Application.StartupPath) + "\\" + "CUST Mode" + "\\" + "First Page";
        public static string strPicFormat = "*.jpg";
        public static int intSpeed = 100;
        /// <summary>
        /// GlobalLib.GetPath runs during type initialization. If it throws, the first access to any
        /// GlobalConstants member fails with TypeInitializationException.
        /// </summary>
        public static string strDefaultSmPic = GlobalLib.GetPath("no_picture_SM.jpg");
        public static string strDefaultLgPic = GlobalLib.GetPath("no_picture_LG.jpg");
        public static bool blnEnableNewOrderButton = true;
        #endregion

        #region Combo Setting
        /// <summary>
        /// Default separator text for combo items.
        /// </summary>
        public static string strComboSeparator = "Z50";
        #endregion

        #region Sub Item Setting
        /// <summary>
        /// Default prefix text for sub-items.
        /// </summary>
        public static string preStringOfSubItem = "***";
        #endregion

        public static int intMaxNumber = 5;

        #region Printing Control
        /// <summary>
        /// Both printing-control values default to 2, next to their DineInPrintingControl and
        /// CarryOutPrintingControl keys.
        /// </summary>
        public static int intDineInPrintingControl = 2;
        public static int intCarryOutPrintingControl = 2;
        #endregion

        // English item font size in package
        public static int intEnglishFontSizeInPackage = 10;

        // For showing waiting and pickup phone screen on main screen
        #region New

        public static string strMainScreenPicture = "";
        /// <summary>
        /// These screen and print flags default to true.
        /// </summary>
        public static bool blnShowPhoneScreenForWait = true;
        public static bool blnDeliveryCostPrint = true;
        public static bool blnShowPhoneScreenForPickup = true;

        #endregion


        // Password Setting for Delivery/Waiting Assignment and WaiterTransfer
        #region New

        public static bool blnNeedPasswordForOperation = false;
        /// <summary>
        /// These password requirements all start off false.
        /// </summary>
        public static bool blnNeedAdminPasswordForDiscount = false;
        public static bool blnNoNeedPasswordForDineIn = false;
        public static bool blnOnceNeedPasswordForDineIn = false;

        #endregion

        /// <summary>
        /// How Many Times to Print Check
        /// </summary>
        public static int bteCheckPrintCount = 1;

        /// <summary>
        /// Defaults to false, paired with the AddTaxForDineInOnly key.
        /// </summary>
        public static bool blnAddTaxForDineInOnly = false;
        #endregion

        #endregion


        /// <summary>
        /// Default prefix "ZZZ", stored beside the check-printing settings.
        /// </summary>
        public static string strPrefixForNotPrintOnCheck = "ZZZ";


        // For backup and monitor the crlf
        public static bool blnAutoBackupSetting = true;



    }
}
