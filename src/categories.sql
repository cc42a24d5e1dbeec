-- The starting categories of a newly installed English recipe database (main.rcp).
INSERT INTO tblKategorier (kategori) VALUES ('Starters');
INSERT INTO tblKategorier (kategori) VALUES ('Main courses');
INSERT INTO tblKategorier (kategori) VALUES ('Desserts');
INSERT INTO tblKategorier (kategori) VALUES ('Baking');
