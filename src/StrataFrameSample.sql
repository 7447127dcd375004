CREATE TABLE Customers (cust_pk INTEGER PRIMARY KEY, cust_Name TEXT);
CREATE TABLE Orders (ord_pk INTEGER PRIMARY KEY, ord_cust_pk INTEGER, ord_Date TEXT);
CREATE TABLE OrderItems (orit_pk INTEGER PRIMARY KEY, orit_ord_pk INTEGER, orit_prod_pk INTEGER, orit_Quantity INTEGER);
CREATE TABLE Products (prod_pk INTEGER PRIMARY KEY, prod_SKU TEXT, prod_Name TEXT, prod_Desc TEXT, prod_Price NUMERIC, prod_Image BLOB, prod_IsActive INTEGER, prod_Created TEXT, prod_Version INTEGER);
