-- The mails of Manager/FirstLook (AJAX/Data/email.mdb); date is the text that the page's query
-- compares, in dd/MM/yyyy form.
CREATE TABLE Email (id INT PRIMARY KEY, sender TEXT, subject TEXT, date TEXT, body TEXT);
INSERT INTO Email VALUES (1, 'Anna Berg', 'Team meeting on Monday', '28/05/2006', '<p>Hi all,</p><p>the weekly team meeting moves to Monday at 10:00, in the small room.</p><p>Anna</p>');
INSERT INTO Email VALUES (2, 'Tom Wells', 'Build server is down', '28/05/2006', '<p>The build server will be down for maintenance until noon.</p><p>Tom</p>');
INSERT INTO Email VALUES (3, 'Maria Lopez', 'Lunch?', '29/05/2006', '<p>Shall we meet for lunch at 12:30 at the corner cafe?</p><p>Maria</p>');
INSERT INTO Email VALUES (4, 'Support', 'Your ticket has been closed', '29/05/2006', '<p>Your support ticket #4521 has been resolved and closed.</p>');
INSERT INTO Email VALUES (5, 'Peter Novak', 'Release notes for review', '29/05/2006', '<p>Please review the draft release notes before Wednesday.</p><p>Peter</p>');
INSERT INTO Email VALUES (6, 'Lisa Grant', 'Welcome to the project', '30/05/2006', '<p>Welcome on board! Your accounts are ready; the wiki has everything to get you started.</p><p>Lisa</p>');
INSERT INTO Email VALUES (7, 'Tom Wells', 'Build server is back', '30/05/2006', '<p>The build server is up again. Nightly builds run as before.</p><p>Tom</p>');
INSERT INTO Email VALUES (8, 'Anna Berg', 'Minutes of the meeting', '30/05/2006', '<p>The minutes of Monday''s meeting are on the wiki.</p><p>Anna</p>');
