-- A small working set to try the sales quotation screen in branch 1 as user admin.
insert into glbranch values (1, 'Main Branch'), (2, 'City Branch');

insert into glaccts (brancode, acctcode, acctdesc, address, telno, strno, pcatecode, issalesp) values
  (1, 'C001', 'Acme Builders', '12 Mall Road', '042-111222', 'GST-1001', 1, 0),
  (1, 'C002', 'Blue Tile House', '7 Canal Bank', '042-333444', 'GST-1002', 2, 0),
  (1, 'S001', 'Imran Saleem', 'Head Office', '0300-5556667', null, null, 1),
  (2, 'C101', 'City Interiors', '4 Station Road', '051-777888', 'GST-2001', 1, 0);

insert into icloca (brancode, locacode, locadesc, iscancel, inactive) values
  (1, 1, 'Main Store', 0, 0),
  (1, 2, 'Yard Store', 0, 0),
  (2, 3, 'City Store', 0, 0);

insert into icunits values ('SQM', 'SQM'), ('PCS', 'PCS'), ('SET', 'SET'), ('BOX', 'BOX');

insert into icitembrands values (1, 'Stonecraft'), (2, 'AquaFit');

insert into icitems (itemcode, itemdesc, brandcode, pkngunit, packsize, wtpunit, unitwt, unitwidth, unitlength, saleprice, iscancel, inactive) values
  (101, 'Floor Tile 60x60 Beige', 1, 'SQM', 8, 1.44, 22, 60, 60, 1250, 0, 0),
  (102, 'Wall Tile 30x60 White', 1, 'BOX', 10, 1.8, 18, 30, 60, 950, 0, 0),
  (201, 'Basin Mixer', 2, 'PCS', 1, 1, 1.2, 0, 0, 4500, 0, 0),
  (202, 'Bath Set 5 Pieces', 2, 'SET', 5, 5, 6, 0, 0, 18000, 0, 0);

-- Price list: category 1 pays less for the floor tile from the first of December 2026.
insert into icitemrate values (101, 1, '2026-12-01', 1150, 1150);

-- Stock receipts.
insert into ictran (brancode, vochtype, vochno, tranno, vochdate, locacode, itemcode, qty, stcktran, drcrsign, iscancel) values
  (1, 'GRN', '26120001', 1, '2026-12-01', 1, 101, 500, 1, 1, 0),
  (1, 'GRN', '26120001', 2, '2026-12-01', 2, 101, 120, 1, 1, 0),
  (1, 'GRN', '26120001', 3, '2026-12-01', 1, 102, 300, 1, 1, 0),
  (1, 'GRN', '26120001', 4, '2026-12-01', 1, 201, 40, 1, 1, 0),
  (1, 'GRN', '26120001', 5, '2026-12-01', 2, 202, 10, 1, 1, 0);

insert into usrights values ('admin', 'OESQTUpdt', 1, 1, 1, 1);
