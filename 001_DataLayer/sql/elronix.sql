-- The point-of-sale database elronix, in its plainest working form: the tables that the data
-- layer's backups name (each with the columns that the code's SQL names, else only a key), the
-- online-ordering tables, and the stored procedures that the console and its libraries call.
DROP DATABASE IF EXISTS elronix;
CREATE DATABASE elronix CHARACTER SET utf8mb4;
USE elronix;

CREATE TABLE tblaccapsub (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccarsub (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccgl (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccglca (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccgldetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccgldetailsrecall (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblaccglrecall (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblbankrec (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblbankrecid (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblbanner (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblbol (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblboldetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcc (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblchkrun (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblchkruntrans (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcoupons (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcustaltadd (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcustomer (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcustomertender (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblcustpos (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbldispatch (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbldispatchdetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblemail (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblemailcounter (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblevents (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `Datetime` DATETIME NOT NULL, UserInit VARCHAR(10), UserOver VARCHAR(10), EventType VARCHAR(45),
  Module VARCHAR(45), Description TEXT, InvoiceNo INT, SReadNo INT, Machine VARCHAR(45), TechMessage TEXT,
  StoreID VARCHAR(20), OnlineID INT NOT NULL DEFAULT 0
);
CREATE TABLE tblgcqueue (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblgctrans (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  TransDate DATETIME, MID VARCHAR(45), Amount DECIMAL(15,4)
);
CREATE TABLE tblgroups (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlist (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistbanner (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistbrands (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcategory (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcity (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistclass (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcolor (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcolors (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcountry (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcpqnotes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcurrency (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistcusgcode (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistdelivery (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistdepartment (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistdepot (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistdrawercodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisterrorcodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisteventawards (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistevents (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistgeo (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistglcomments (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistgroupcodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistgrpr (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistlockers (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistlugs (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistmbrfees (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistmedication (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistmednotes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistpayouts (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistprn (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistprovince (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistrea (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistreact (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistreps (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistservicebilloptions (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistservicecodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistshippers (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsrvlocation (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsrvpriority (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsrvtype (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsubcategory (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsupclass (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsupgcode (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistsupterms (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttblno (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttcdepts (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttcover (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttender (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistterms (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttimezones (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlisttokrewards (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistum (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistvcondition (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistvmake (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistvmodel (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistvn (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblhotlistwh (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventory (
  SKU VARCHAR(45) NOT NULL PRIMARY KEY,
  `Description` VARCHAR(255), `ModelNo` VARCHAR(100), `Commodity` VARCHAR(100), `QTYPerCase` VARCHAR(100),
  `BINNo` VARCHAR(100), `ShelfNo` VARCHAR(100), `Department` VARCHAR(100), `Category` VARCHAR(100),
  `Subcategory` VARCHAR(100), `Custom1` VARCHAR(100), `Rental` VARCHAR(100), `RentalDuration` VARCHAR(100),
  `GroupCode` VARCHAR(100), `LateFee` VARCHAR(100), `LateFeeGroup` VARCHAR(100), `Notes` TEXT,
  `Mfg` VARCHAR(100), `MfgSKU` VARCHAR(100), `PreferredSupplier` VARCHAR(100),
  `PreferredSupplierSKU` VARCHAR(100), `AltSupplier` VARCHAR(100), `AltSupplierSKU` VARCHAR(100),
  `PercentPrice1` VARCHAR(100), `PercentPrice2` VARCHAR(100), `PercentPrice3` VARCHAR(100),
  `PercentPrice4` VARCHAR(100), `Price1` VARCHAR(100), `Price2` VARCHAR(100), `Price3` VARCHAR(100),
  `Price4` VARCHAR(100), `Price5` VARCHAR(100), `Tax1Taxable` VARCHAR(100), `Tax2Taxable` VARCHAR(100),
  `Commission` VARCHAR(100), `TagItem` VARCHAR(100), `BreakQTY` VARCHAR(100), `BreakPrice` VARCHAR(100),
  `Active` VARCHAR(100), `Barcode` VARCHAR(100), `PriceMerge` VARCHAR(100), `FOB` VARCHAR(100),
  `TagDescription` VARCHAR(100), `GCQ` VARCHAR(100), `GCQSKU` VARCHAR(100), `AisleNo` VARCHAR(100),
  `NonSysTax1` VARCHAR(100), `NonSysTax2` VARCHAR(100), `Freight` VARCHAR(100), `PrgValue` VARCHAR(100),
  `MbrDuration` VARCHAR(100), `Brand` VARCHAR(100), `LP` VARCHAR(100), `AltAisleNo` VARCHAR(100),
  `AltShelfNo` VARCHAR(100), `AltBINNo` VARCHAR(100), `ExclOrd` VARCHAR(100),
  `AssignedUsername` VARCHAR(100), `UnitOfMeasure` VARCHAR(100), `AltUnitOfMeasure` VARCHAR(100),
  `OtherUnitOfMeasure` VARCHAR(100), `OtherUnitQty` VARCHAR(100), `LongDesc` TEXT,
  `WebReference` VARCHAR(100), `NS` VARCHAR(100), `SellingUnit` VARCHAR(100), `ExcludeReorder` VARCHAR(100),
  `FreightMultiplier` VARCHAR(100), `AlternateUnitType` VARCHAR(100), `OtherUnitType` VARCHAR(100),
  `DefPurUOM` VARCHAR(100), `ExclDis` VARCHAR(100), `GrPr` VARCHAR(100), `OnPromo` VARCHAR(100)
);
CREATE TABLE tblinventorycpq (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorycpqq (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorycpqst (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorycustcodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorydg (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorykits (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventoryol (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  SKU VARCHAR(45), OnlineID INT NOT NULL, QTY INT NOT NULL, Synced TINYINT(1) NOT NULL DEFAULT 0,
  `Datetime` DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE tblinventoryskureq (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinventorysuppliercodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinvoice (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblinvoicedetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblmbrdetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblmbrnotice (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblmbrrenewals (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblnosale (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblonlayaway (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblonlayawaydetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblonlayawaypayments (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblorder (
  OrderNo INT NOT NULL PRIMARY KEY,
  OrderType VARCHAR(45), OrderDate DATETIME, CustNo INT NOT NULL DEFAULT 0, CompanyName VARCHAR(45),
  Firstname VARCHAR(20), Lastname VARCHAR(35), A1 VARCHAR(40), A2 VARCHAR(40), City VARCHAR(35),
  Province VARCHAR(20), PC VARCHAR(10), Country VARCHAR(20), Phone VARCHAR(20), ShippingDate DATETIME,
  Rental INT, Discount DECIMAL(15,4), UserName VARCHAR(45), Station VARCHAR(45), DeliveryFee DECIMAL(15,4), Settled INT,
  Split INT, TicketID INT, Status VARCHAR(20), Recalled TINYINT(1) NOT NULL DEFAULT 0, DiscountType INT, TableNo INT, PartyNo INT,
  PONo VARCHAR(45), ShipCompany VARCHAR(45), ShipFN VARCHAR(20), ShipLN VARCHAR(35), ShipA1 VARCHAR(40),
  ShipA2 VARCHAR(40), ShipCity VARCHAR(35), ShipProv VARCHAR(20), ShipPC VARCHAR(10), Terms VARCHAR(45),
  Tax1Name VARCHAR(10), Tax2Name VARCHAR(10), ShipVia VARCHAR(45), FOB VARCHAR(45), ShipCountry VARCHAR(20),
  ShipInstructions TEXT, DateOrig DATETIME, LastMod DATETIME, Banner VARCHAR(45), SReadNo INT NOT NULL DEFAULT 0,
  DDor TINYINT(1) NOT NULL DEFAULT 0, DAD DECIMAL(15,4), Eml VARCHAR(75), ReceiveDate DATETIME, ReceiveUser VARCHAR(45), ESD DECIMAL(15,4),
  InitOrdTot DECIMAL(15,4), OnlineID INT NOT NULL DEFAULT 0, OrderTag TEXT, Tax1 DECIMAL(15,4), Tax2 DECIMAL(15,4), OnlineTip DECIMAL(15,4),
  AllowText TINYINT(1) NOT NULL DEFAULT 0, DateGeneratedOL DATETIME, DelTax DECIMAL(15,4), CancelledBy VARCHAR(45) NOT NULL DEFAULT '',
  OOA TINYINT(1) NOT NULL DEFAULT 0, OOADate DATETIME
);
CREATE TABLE tblorderdeposit (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblorderdetails (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  OrderNo INT NOT NULL, QTYOrdered DECIMAL(15,4), QTYShipped DECIMAL(15,4), SKU VARCHAR(45), Description VARCHAR(75),
  SerialNo VARCHAR(45), SupplierNo INT, Rental TINYINT(1) NOT NULL DEFAULT 0, Price DECIMAL(15,4), Tax1 DECIMAL(15,4), Tax2 DECIMAL(15,4), Discounted DECIMAL(15,4),
  SoldOnPromo TINYINT(1) NOT NULL DEFAULT 0, Weight DECIMAL(15,4), Cost DECIMAL(15,4), OnHand INT, Coupon TINYINT(1) NOT NULL DEFAULT 0, Membership TINYINT(1) NOT NULL DEFAULT 0, PriceEdit DECIMAL(15,4),
  PriceMerge TINYINT(1) NOT NULL DEFAULT 0, ScanIndex INT, PrimaryItem TINYINT(1) NOT NULL DEFAULT 0, Filled TINYINT(1) NOT NULL DEFAULT 0, OrigPrice DECIMAL(15,4), LP INT, Batch INT,
  OnTender TINYINT(1) NOT NULL DEFAULT 0, Unit VARCHAR(20), SD TINYINT(1) NOT NULL DEFAULT 0, UnitQty DECIMAL(15,4), Rate DECIMAL(15,4), ModelNo VARCHAR(45), ListPrice DECIMAL(15,4),
  LCom VARCHAR(45), TndrType VARCHAR(45), QtySold DECIMAL(15,4), UnitType INT, TaxRate1 DECIMAL(15,4), TaxRate2 DECIMAL(15,4),
  DiscPercent DECIMAL(15,4), LNo INT, `Grouping` INT, MM INT, BDate DATETIME, EDate DATETIME, PassNo VARCHAR(45),
  Department VARCHAR(45), UPC VARCHAR(45), RentDur DECIMAL(15,4), FPro TINYINT(1) NOT NULL DEFAULT 0, CouponNo VARCHAR(45), QuestionID INT,
  QuestionSubID INT, Del TINYINT(1) NOT NULL DEFAULT 0, EACDel DOUBLE NOT NULL DEFAULT 0, CancelledBy VARCHAR(45) NOT NULL DEFAULT '',
  KEY OrderNo (OrderNo)
);
CREATE TABLE tblorderolid (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  OnlineID INT NOT NULL UNIQUE, `Datetime` DATETIME NOT NULL DEFAULT CURRENT_TIMESTAMP
);
CREATE TABLE tblpo (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpodetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpogrn (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblporeceive (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpromo (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpromodetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpromoedraws (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpromolty (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblpromoswipes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblrentals (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresact (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresadmittance (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresapplication (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblrescontacts (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresident (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresidentmedication (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresidentmedicationhistory (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblresintake (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblreturnmass (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblrma (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblrmadetails (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblserial (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblservice (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblservicecodes (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblserviceitems (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblserviceitemsdropped (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblstatement (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblsupplier (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblsuppliertender (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblsysdef (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  CompanyName VARCHAR(45), A1 VARCHAR(40), City VARCHAR(60), Phone VARCHAR(20), Email VARCHAR(75),
  StoreID VARCHAR(20), Rel VARCHAR(20), ProdKey VARCHAR(45), RegDate DATE,
  OnlineAddress VARCHAR(255), OnlinePK VARCHAR(255), OnlineHK VARCHAR(255), WSH VARCHAR(255), WSPrt VARCHAR(10),
  WSDB VARCHAR(64)
);
CREATE TABLE tblsyssec (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblsyssread (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblsysstations (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltax (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltc (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblterms (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltouchdesc (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltouchhbbprimary (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltouchmiscmain (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltouchmiscsub (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tbltouchsize (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblupcharges (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblusers (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblvehicleinformation (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblwh (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblwhque (AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY);
CREATE TABLE tblwoocom (
  AutoID INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `Type` VARCHAR(255), `SKU` VARCHAR(255), `Name` VARCHAR(255), `Published` VARCHAR(255),
  `IsFeatured` VARCHAR(255), `VisibilityinCatalog` VARCHAR(255), `ShortDescription` TEXT, `Description` TEXT,
  `DateSalePriceStarts` VARCHAR(255), `DateSalePriceEnds` VARCHAR(255), `TaxStatus` VARCHAR(255),
  `TaxClass` VARCHAR(255), `InStock` VARCHAR(255), `Stock` VARCHAR(255), `LowStockAmount` VARCHAR(255),
  `BackOrdersAllowed` VARCHAR(255), `SoldIndividually` VARCHAR(255), `Weight` VARCHAR(255),
  `Length` VARCHAR(255), `Width` VARCHAR(255), `Height` VARCHAR(255), `AllowCustomerReviews` VARCHAR(255),
  `PurchaseNote` VARCHAR(255), `SalePrice` VARCHAR(255), `RegularPrice` VARCHAR(255),
  `Categories` VARCHAR(255), `Tags` VARCHAR(255), `ShippingClass` VARCHAR(255), `Images` TEXT,
  `DownloadLimit` VARCHAR(255), `DownloadExpiryDays` VARCHAR(255), `Parent` VARCHAR(255),
  `GroupedProducts` VARCHAR(255), `UpSells` VARCHAR(255), `CrossSells` VARCHAR(255),
  `ExternalURL` VARCHAR(255), `ButtonText` VARCHAR(255), `Position` VARCHAR(255)
);

DELIMITER //

CREATE PROCEDURE usp_InsertOrderOLInStore(
  IN iOrderNo INT, IN iOrderType VARCHAR(255), IN iOrderDate DATETIME, IN iCustNo INT,
  IN iCompany VARCHAR(255), IN iFirstname VARCHAR(255), IN iLastname VARCHAR(255), IN iA1 VARCHAR(255),
  IN iA2 VARCHAR(255), IN iCity VARCHAR(255), IN iProvince VARCHAR(255), IN PC VARCHAR(255),
  IN iCountry VARCHAR(255), IN iPhone VARCHAR(255), IN iShippingDate DATETIME, IN iRental INT,
  IN iDiscount DECIMAL(15,4), IN iUserName VARCHAR(255), IN iStation VARCHAR(255),
  IN iDeliveryFee DECIMAL(15,4), IN iSettled INT, IN iSplit INT, IN iTicketID INT, IN iStatus VARCHAR(255),
  IN iRecalled TINYINT(1), IN iDiscountType INT, IN iTableNo INT, IN iPartyNo INT, IN iPONo VARCHAR(255),
  IN iShipCompany VARCHAR(255), IN iShipFN VARCHAR(255), IN iShipLN VARCHAR(255), IN iShipA1 VARCHAR(255),
  IN iShipA2 VARCHAR(255), IN iShipCity VARCHAR(255), IN iShipProv VARCHAR(255), IN iShipPC VARCHAR(255),
  IN iTerms VARCHAR(255), IN iTax1Name VARCHAR(255), IN iTax2Name VARCHAR(255), IN iShipVia VARCHAR(255),
  IN iFOB VARCHAR(255), IN iShipCountry VARCHAR(255), IN iShipInstructions TEXT, IN iDateOrig DATETIME,
  IN iLastMod DATETIME, IN iBanner VARCHAR(255), IN iSReadNo INT, IN iDDor TINYINT(1), IN iDAD DECIMAL(15,4),
  IN iEml VARCHAR(255), IN iReceiveDate DATETIME, IN iReceiveUser VARCHAR(255), IN iESD DECIMAL(15,4),
  IN iInitOrdTot DECIMAL(15,4), IN iOnlineID INT, IN iOrderTag TEXT, IN iTax1 DECIMAL(15,4),
  IN iTax2 DECIMAL(15,4), IN iOnlineTip DECIMAL(15,4), IN iAllowText TINYINT(1),
  IN iDateGeneratedOL DATETIME, IN iDelTax DECIMAL(15,4))
BEGIN
  INSERT INTO tblorder (
    OrderNo, OrderType, OrderDate, CustNo, CompanyName, Firstname, Lastname, A1, A2, City, Province, PC,
    Country, Phone, ShippingDate, Rental, Discount, UserName, Station, DeliveryFee, Settled, Split, TicketID,
    Status, Recalled, DiscountType, TableNo, PartyNo, PONo, ShipCompany, ShipFN, ShipLN, ShipA1, ShipA2,
    ShipCity, ShipProv, ShipPC, Terms, Tax1Name, Tax2Name, ShipVia, FOB, ShipCountry, ShipInstructions,
    DateOrig, LastMod, Banner, SReadNo, DDor, DAD, Eml, ReceiveDate, ReceiveUser, ESD, InitOrdTot, OnlineID,
    OrderTag, Tax1, Tax2, OnlineTip, AllowText, DateGeneratedOL, DelTax)
  VALUES (
    iOrderNo, iOrderType, iOrderDate, iCustNo, iCompany, iFirstname, iLastname, iA1, iA2, iCity, iProvince,
    PC, iCountry, iPhone, iShippingDate, iRental, iDiscount, iUserName, iStation, iDeliveryFee, iSettled,
    iSplit, iTicketID, iStatus, iRecalled, iDiscountType, iTableNo, iPartyNo, iPONo, iShipCompany, iShipFN,
    iShipLN, iShipA1, iShipA2, iShipCity, iShipProv, iShipPC, iTerms, iTax1Name, iTax2Name, iShipVia, iFOB,
    iShipCountry, iShipInstructions, iDateOrig, iLastMod, iBanner, iSReadNo, iDDor, iDAD, iEml, iReceiveDate,
    iReceiveUser, iESD, iInitOrdTot, iOnlineID, iOrderTag, iTax1, iTax2, iOnlineTip, iAllowText,
    iDateGeneratedOL, iDelTax);
END //

CREATE PROCEDURE usp_InsertOrderDetail(
  IN iOrderNo INT, IN iQTYOrdered DECIMAL(15,4), IN iQTYShipped DECIMAL(15,4), IN iSKU VARCHAR(255),
  IN iDescription VARCHAR(255), IN iSerialNo VARCHAR(255), IN iSupplierNo INT, IN iRental TINYINT(1),
  IN iPrice DECIMAL(15,4), IN iTax1 DECIMAL(15,4), IN iTax2 DECIMAL(15,4), IN iDiscounted DECIMAL(15,4),
  IN iSoldOnPromo TINYINT(1), IN iWeight DECIMAL(15,4), IN iCost DECIMAL(15,4), IN iOnHand INT,
  IN iCoupon TINYINT(1), IN iMembership TINYINT(1), IN iPriceEdit DECIMAL(15,4), IN iPriceMerge TINYINT(1),
  IN iScanIndex INT, IN iPrimaryItem TINYINT(1), IN iFilled TINYINT(1), IN iOrigPrice DECIMAL(15,4),
  IN iLP INT, IN iBatch INT, IN iOnTender TINYINT(1), IN iUnit VARCHAR(255), IN iSD TINYINT(1),
  IN iUnitQty DECIMAL(15,4), IN iRate DECIMAL(15,4), IN iModelNo VARCHAR(255), IN iListPrice DECIMAL(15,4),
  IN iLCom VARCHAR(255), IN iTndrType VARCHAR(255), IN iQtySold DECIMAL(15,4), IN iUnitType INT,
  IN iTaxRate1 DECIMAL(15,4), IN iTaxRate2 DECIMAL(15,4), IN iDiscPercent DECIMAL(15,4), IN iLNo INT,
  IN iGrouping INT, IN iMM INT, IN iBDate DATETIME, IN iEDate DATETIME, IN iPassNo VARCHAR(255),
  IN iDepartment VARCHAR(255), IN iUPC VARCHAR(255), IN iRentDur DECIMAL(15,4), IN iFPro TINYINT(1),
  IN iCouponNo VARCHAR(255), IN iQuestionID INT, IN iQuestionSubID INT)
BEGIN
  INSERT INTO tblorderdetails (
    OrderNo, QTYOrdered, QTYShipped, SKU, Description, SerialNo, SupplierNo, Rental, Price, Tax1, Tax2,
    Discounted, SoldOnPromo, Weight, Cost, OnHand, Coupon, Membership, PriceEdit, PriceMerge, ScanIndex,
    PrimaryItem, Filled, OrigPrice, LP, Batch, OnTender, Unit, SD, UnitQty, Rate, ModelNo, ListPrice, LCom,
    TndrType, QtySold, UnitType, TaxRate1, TaxRate2, DiscPercent, LNo, `Grouping`, MM, BDate, EDate, PassNo,
    Department, UPC, RentDur, FPro, CouponNo, QuestionID, QuestionSubID)
  VALUES (
    iOrderNo, iQTYOrdered, iQTYShipped, iSKU, iDescription, iSerialNo, iSupplierNo, iRental, iPrice, iTax1,
    iTax2, iDiscounted, iSoldOnPromo, iWeight, iCost, iOnHand, iCoupon, iMembership, iPriceEdit, iPriceMerge,
    iScanIndex, iPrimaryItem, iFilled, iOrigPrice, iLP, iBatch, iOnTender, iUnit, iSD, iUnitQty, iRate,
    iModelNo, iListPrice, iLCom, iTndrType, iQtySold, iUnitType, iTaxRate1, iTaxRate2, iDiscPercent, iLNo,
    iGrouping, iMM, iBDate, iEDate, iPassNo, iDepartment, iUPC, iRentDur, iFPro, iCouponNo, iQuestionID,
    iQuestionSubID);
END //

CREATE PROCEDURE usp_InsertOrderOLID(IN iOnlineID INT)
BEGIN
  INSERT INTO tblorderolid (OnlineID) VALUES (iOnlineID);
END //

CREATE PROCEDURE usp_SelectLastOrderNo()
BEGIN
  SELECT MAX(OrderNo) FROM tblorder;
END //

-- The last online order processed, by its online ID.
CREATE PROCEDURE usp_SelectLastOrderNoSPay()
BEGIN
  SELECT MAX(OnlineID) FROM tblorderolid;
END //

-- When the order was placed online.
CREATE PROCEDURE usp_SelectLastOrderPlacedSPay(IN iOrdNo INT)
BEGIN
  SELECT DateGeneratedOL AS ReceiveDate FROM tblorder WHERE OrderNo = iOrdNo;
END //

-- When the store received the order.
CREATE PROCEDURE usp_SelectLastOrderDteSPay(IN iOrdNo INT)
BEGIN
  SELECT OrderDate FROM tblorder WHERE OrderNo = iOrdNo;
END //

CREATE PROCEDURE usp_SelectOLOrders48()
BEGIN
  SELECT OrderNo, OnlineID, OrderType, DateOrig, OrderDate, CustNo, CompanyName, Firstname, Lastname, A1, A2,
         Phone, DeliveryFee, CancelledBy, OOA, OOADate, DAD, OnlineTip, OrderTag AS OrderNote, SReadNo
  FROM tblorder WHERE OnlineID <> 0 AND OrderDate >= NOW() - INTERVAL 48 HOUR ORDER BY OrderNo DESC;
END //

CREATE PROCEDURE usp_SelectOLOrdersAll()
BEGIN
  SELECT OrderNo, OnlineID, OrderType, DateOrig, OrderDate, CustNo, CompanyName, Firstname, Lastname, A1, A2,
         Phone, DeliveryFee, CancelledBy, OOA, OOADate, DAD, OnlineTip, OrderTag AS OrderNote, SReadNo
  FROM tblorder WHERE OnlineID <> 0 ORDER BY OrderNo DESC;
END //

CREATE PROCEDURE usp_SelectOrderByOnlineID(IN iOnlineID INT)
BEGIN
  SELECT OrderNo FROM tblorder WHERE OnlineID = iOnlineID;
END //

-- The order's last batch, 0 when it has none.
CREATE PROCEDURE usp_GetNextODBatchNo(IN iOrderNo INT)
BEGIN
  SELECT IFNULL(MAX(Batch), 0) AS Batch FROM tblorderdetails WHERE OrderNo = iOrderNo;
END //

CREATE PROCEDURE usp_SelectOrderDetailsRTS(IN iID INT)
BEGIN
  SELECT SKU, Description, QTYShipped, Price, OrigPrice, ListPrice, DiscPercent, Del, EACDel, CancelledBy
  FROM tblorderdetails WHERE OrderNo = iID ORDER BY AutoID;
END //

CREATE PROCEDURE usp_DeleteWooCom()
BEGIN
  DELETE FROM tblwoocom;
END //

CREATE PROCEDURE usp_ARMGCSAmt(IN iBDate DATETIME, IN iEDate DATETIME, IN iMID VARCHAR(45))
BEGIN
  SELECT IFNULL(SUM(Amount), 0) FROM tblgctrans WHERE MID = iMID AND TransDate BETWEEN iBDate AND iEDate;
END //

-- Local stock changes not yet sent to the online store.
CREATE PROCEDURE usp_SelectInventoryOLNonSynced()
BEGIN
  SELECT AutoID, OnlineID, QTY FROM tblinventoryol WHERE Synced = 0 ORDER BY AutoID;
END //

CREATE PROCEDURE usp_UpdateInventoryOLSynced(IN iID INT)
BEGIN
  UPDATE tblinventoryol SET Synced = 1 WHERE AutoID = iID;
END //

CREATE PROCEDURE usp_InsertEventSP(IN userin VARCHAR(10), IN usero VARCHAR(10), IN etype VARCHAR(45),
  IN emod VARCHAR(45), IN descrip TEXT, IN iInvoiceNo INT, IN iSReadNo INT, IN iMachine VARCHAR(45),
  IN iTechMessage TEXT)
BEGIN
  CALL usp_InsertEventFlag(userin, usero, etype, emod, descrip, iInvoiceNo, iSReadNo, iMachine, iTechMessage, 0);
END //

-- An event flagged with an online order's ID.
CREATE PROCEDURE usp_InsertEventFlag(IN userin VARCHAR(10), IN usero VARCHAR(10), IN etype VARCHAR(45),
  IN emod VARCHAR(45), IN descrip TEXT, IN iInvoiceNo INT, IN iSReadNo INT, IN iMachine VARCHAR(45),
  IN iTechMessage TEXT, IN iOnlineID INT)
BEGIN
  INSERT INTO tblevents (`Datetime`, UserInit, UserOver, EventType, Module, Description, InvoiceNo, SReadNo,
                         Machine, TechMessage, StoreID, OnlineID)
  VALUES (NOW(), userin, usero, etype, emod, descrip, iInvoiceNo, iSReadNo, iMachine, iTechMessage,
          (SELECT StoreID FROM tblsysdef ORDER BY AutoID LIMIT 1), iOnlineID);
END //

-- The last order check logged, manual or automatic.
CREATE PROCEDURE usp_SelectLastOCheck()
BEGIN
  SELECT `Datetime` FROM tblevents WHERE Module = 'SecurePay' AND Description LIKE '%Online Order Check%'
  ORDER BY AutoID DESC LIMIT 1;
END //

CREATE PROCEDURE usp_SelectEventsByModule48(IN iModule VARCHAR(45))
BEGIN
  SELECT AutoID, `Datetime`, UserInit, UserOver, EventType, Module, Description, InvoiceNo, SReadNo, Machine,
         TechMessage, OnlineID, StoreID
  FROM tblevents WHERE Module = iModule AND `Datetime` >= NOW() - INTERVAL 48 HOUR ORDER BY AutoID DESC;
END //

CREATE PROCEDURE usp_SelectEventsByModuleAll(IN iModule VARCHAR(45))
BEGIN
  SELECT AutoID, `Datetime`, UserInit, UserOver, EventType, Module, Description, InvoiceNo, SReadNo, Machine,
         TechMessage, OnlineID, StoreID
  FROM tblevents WHERE Module = iModule ORDER BY AutoID DESC;
END //

-- The store's own record.
CREATE PROCEDURE usp_SelectCR()
BEGIN
  SELECT * FROM tblsysdef ORDER BY AutoID LIMIT 1;
END //

DELIMITER ;
