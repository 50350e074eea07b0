-- The descriptions of Manager/ClientSideAPI (AJAX/data/descriptions.mdb), one for each file that
-- its pages list.
CREATE TABLE descriptions (name TEXT PRIMARY KEY, description TEXT);
INSERT INTO descriptions VALUES ('readme.txt', 'A plain text file that tells how to install and start the program.');
INSERT INTO descriptions VALUES ('report.doc', 'A word processor document: the sales report of the second quarter.');
INSERT INTO descriptions VALUES ('budget.xls', 'A spreadsheet with the budget of the next year, by month.');
INSERT INTO descriptions VALUES ('photo.jpg', 'A JPEG photo of the team, taken at the summer party.');
