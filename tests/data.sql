INSERT INTO ProductLevel VALUES (1, 'Main Shop'), (2, 'Other Shop');
INSERT INTO StaffProductLevel VALUES (1, 1), (2, 2);
INSERT INTO ProductDept VALUES (1, 'Drinks'), (2, 'Food'), (3, 'Float');
INSERT INTO Product VALUES (1, 'Tea', 1, 0), (2, 'Cake', 2, 0), (3, 'Refund', 1, 1), (4, 'Change', 3, 1);
