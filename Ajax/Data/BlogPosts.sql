-- The posts of Manager/Blog (Ajax/Data/BlogPosts.mdb); PublishDate is the text that the page
-- filters on, in yyyy-MM-dd form.
CREATE TABLE BlogPosts (ID INT PRIMARY KEY, Title TEXT, Author TEXT, PublishDate TEXT, Body TEXT);
INSERT INTO BlogPosts VALUES (1, 'Getting started with AJAX', 'Anna Berg', '2006-05-24', 'Updating a part of a page without reloading it makes a site feel quicker. This post shows the first steps.');
INSERT INTO BlogPosts VALUES (2, 'Loading panels', 'Tom Wells', '2006-05-27', 'While a request runs, a loading panel tells the user that something is going on.');
INSERT INTO BlogPosts VALUES (3, 'Calendars and grids', 'Maria Lopez', '2006-05-29', 'A calendar that picks the day and a grid that shows its items make a simple and handy pair.');
