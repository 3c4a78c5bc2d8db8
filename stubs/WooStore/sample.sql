-- Sample data for the start command: the store's own record, pointing at the online store
-- stand-in on this machine with its key and secret, and a few local stock changes not yet synced.
USE elronix;
INSERT INTO tblsysdef (CompanyName, A1, City, Phone, Email, StoreID, Rel, ProdKey, RegDate,
                       OnlineAddress, OnlinePK, OnlineHK, WSH, WSPrt, WSDB)
VALUES ('Harbour Pizza', '1 Water St', 'Halifax, NS', '5551234567', 'orders@example.com', 'HP-01', '4.2', '',
        '2024-03-01', 'http://127.0.0.1:8089', 'ck_sample_key', 'cs_sample_secret', '127.0.0.1', '8089', 'wp_store');
INSERT INTO tblinventoryol (SKU, OnlineID, QTY) VALUES ('PZ-L', 201, -2), ('BV-COLA', 202, 12), ('SL-GD', 203, 5);
