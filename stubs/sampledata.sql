-- Stand-in for a shop chain's live POS database: sample shops, products and sales.
INSERT INTO BackOfficeSetting VALUES ('IsDisplayShopByMasterShop', '1');
INSERT INTO MasterShop VALUES (1, 'Bangkok'), (2, 'Chiang Mai'), (3, 'Phuket');
INSERT INTO ProductLevel VALUES (11, 'Siam Square', 1), (12, 'Silom', 1), (13, 'Sukhumvit', 1),
    (21, 'Nimman', 2), (22, 'Old City', 2), (31, 'Patong', 3), (32, 'Kata', 3);
-- Staff role 1 may access every shop but Sukhumvit and Kata; role 2 every shop.
INSERT INTO StaffRoleAccess VALUES (1, 11), (1, 12), (1, 21), (1, 22), (1, 31),
    (2, 11), (2, 12), (2, 13), (2, 21), (2, 22), (2, 31), (2, 32);
INSERT INTO ProductGroup VALUES (1, 'Food'), (2, 'Beverage');
INSERT INTO ProductCategory VALUES (1, 'Rice Dishes', 1), (2, 'Noodles', 1), (3, 'Coffee', 2), (4, 'Juice', 2);
INSERT INTO Products VALUES (1, 'F001', 'Fried Rice', 1), (2, 'F002', 'Noodle Soup', 2), (3, 'B001', 'Latte', 3),
    (4, 'B002', 'Orange Juice', 4);
INSERT INTO SaleLine (ShopID, SaleDateTime, ProductID, Qty, Price, Discount, Cost, Tax, ServiceCharge) VALUES
    (11, '2026-03-15 00:00:00', 1, 2, 60, 10, 40, 7.70, 5.50),
    (11, '2026-03-15 18:30:00', 1, 1, 60, 0, 20, 4.20, 3.00),
    (12, '2026-03-15 23:59:59', 3, 1, 80, 0, 30, 5.60, 4.00),
    (13, '2026-03-15 12:00:00', 1, 5, 60, 0, 100, 21.00, 15.00),
    (21, '2026-03-16 00:00:00', 2, 3, 55, 5, 90, 11.20, 8.00),
    (31, '2026-03-14 23:59:59', 4, 4, 45, 0, 60, 12.60, 9.00),
    (32, '2026-03-20 18:00:00', 3, 2, 80, 0, 60, 11.20, 8.00),
    (22, '2026-01-10 13:30:00', 1, 6, 60, 20, 120, 23.80, 17.00),
    (31, '2026-07-04 19:00:00', 3, 2, 80, 0, 60, 11.20, 8.00),
    (12, '2026-12-01 08:15:00', 2, 1, 55, 0, 30, 3.85, 2.75),
    (11, '2025-11-20 10:00:00', 4, 3, 45, 0, 45, 9.45, 6.75);
