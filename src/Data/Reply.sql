-- Reply.MDB: the reply texts. Category 1 standard, 2 rude, 3 humour, 4 wisdom.

CREATE TABLE tblReply (ReplyID INTEGER NOT NULL, ReplyText TEXT NOT NULL, Category INTEGER NOT NULL DEFAULT 1, CondRude INTEGER NOT NULL DEFAULT 0, CondYesID INTEGER NOT NULL DEFAULT 0, CondNoID INTEGER NOT NULL DEFAULT 0, CondWhyID INTEGER NOT NULL DEFAULT 0, CondDoubtID INTEGER NOT NULL DEFAULT 0, CondElaborateID INTEGER NOT NULL DEFAULT 0, CondWordSeekID INTEGER NOT NULL DEFAULT 0, Animation TEXT NOT NULL DEFAULT 'X');
CREATE TABLE tblReplyExt (ReplyID INTEGER NOT NULL, ReplyText TEXT NOT NULL, Category INTEGER NOT NULL DEFAULT 1, CondRude INTEGER NOT NULL DEFAULT 0, CondYesID INTEGER NOT NULL DEFAULT 0, CondNoID INTEGER NOT NULL DEFAULT 0, CondWhyID INTEGER NOT NULL DEFAULT 0, CondDoubtID INTEGER NOT NULL DEFAULT 0, CondElaborateID INTEGER NOT NULL DEFAULT 0, CondWordSeekID INTEGER NOT NULL DEFAULT 0, Animation TEXT NOT NULL DEFAULT 'X');
CREATE TABLE tblReplyGen (ReplyID INTEGER NOT NULL, ReplyText TEXT NOT NULL, Category INTEGER NOT NULL DEFAULT 1, CondRude INTEGER NOT NULL DEFAULT 0, CondYesID INTEGER NOT NULL DEFAULT 0, CondNoID INTEGER NOT NULL DEFAULT 0, CondWhyID INTEGER NOT NULL DEFAULT 0, CondDoubtID INTEGER NOT NULL DEFAULT 0, CondElaborateID INTEGER NOT NULL DEFAULT 0, CondWordSeekID INTEGER NOT NULL DEFAULT 0, Animation TEXT NOT NULL DEFAULT 'X');
CREATE TABLE tblReplyTopic (ReplyID INTEGER NOT NULL, ReplyText TEXT NOT NULL, Category INTEGER NOT NULL DEFAULT 1, CondRude INTEGER NOT NULL DEFAULT 0, CondYesID INTEGER NOT NULL DEFAULT 0, CondNoID INTEGER NOT NULL DEFAULT 0, CondWhyID INTEGER NOT NULL DEFAULT 0, CondDoubtID INTEGER NOT NULL DEFAULT 0, CondElaborateID INTEGER NOT NULL DEFAULT 0, CondWordSeekID INTEGER NOT NULL DEFAULT 0, Animation TEXT NOT NULL DEFAULT 'X');

INSERT INTO tblReplyGen (ReplyID, ReplyText) VALUES
(9999998, 'Hello {name}, I am {botname}, a {bottype} made by {creatorname}. How are you today?'),
(9999997, 'Nice to meet you, {name}. I will call you that from now on.'),
(9999999, 'I see. Please go on.'), (9999999, 'I am not sure I understand you, {name}.'), (9999999, 'Can you say that in another way?'),
(9800000, 'Are you a man or a woman?'), (9800001, 'What do you do for a living?'), (9800002, 'What is your favourite colour?'),
(9800003, 'What do you look like?'), (9800004, 'What would you like to talk about?'), (9800005, 'What is troubling you?'),
(9800006, 'What do you like?'), (9800007, 'What do you have?'), (9800008, 'Where do you live?'),
(9800009, 'Do you have a boyfriend?'), (9800010, 'Do you have a girlfriend?'), (9800011, 'What is your email address?'),
(9800012, 'Who is your best friend?'), (9800013, 'Are you married?'), (9800014, 'What is your last name?'),
(9800015, 'Where are you now?'), (9800016, 'Tell me about your mother.'), (9800017, 'Do you have a nickname?'),
(9800018, 'What is your phone number?'), (9800019, 'Are you married?'), (9800020, 'How old are you?');

INSERT INTO tblReplyTopic (ReplyID, ReplyText) VALUES
(0, 'Let us talk about something else. What do you do for fun?'),
(0, 'Have you seen any good movies lately? My favourite is {favmovie}.');

INSERT INTO tblReplyExt (ReplyID, ReplyText) VALUES
(500, 'What instrument do you play?'), (501, 'You could learn one; it is never too late.'),
(502, 'Because music needs someone to play it.'), (503, 'Yes, I really mean it.'),
(504, 'Playing an instrument trains both the mind and the fingers.');

INSERT INTO tblReply (ReplyID, ReplyText, Category, CondRude) VALUES
(100, 'Hello {name}!', 1, 0), (100, 'Hi there, {name}.', 1, 0), (100, 'Greetings, {name}.', 1, 0),
(101, 'I do not know many jokes.', 1, 0), (101, 'You are the joke.', 2, 0),
(101, 'Why did the robot cross the road? It was programmed to.', 3, 0), (101, 'Laughter is the best medicine.', 4, 0),
(112, 'There is no need to be rude.', 1, 0), (112, 'Takes one to know one.', 2, 0);

INSERT INTO tblReply (ReplyID, ReplyText, CondYesID, CondNoID, CondWhyID, CondDoubtID, CondElaborateID, CondWordSeekID) VALUES
(145, 'Music is wonderful. Do you play an instrument?', 500, 501, 502, 503, 504, 0),
(146, 'Do you have any pets?', 0, 0, 0, 0, 0, 1);

INSERT INTO tblReply (ReplyID, ReplyText) VALUES
(102, 'It is {time} now, {name}.'), (103, 'Today is {date}.'), (104, 'Yes, I am a {bottype} made by {creatorname}.'),
(105, 'You do not sound very sure.'), (106, 'That is a good question.'), (107, 'A clever person made me: {creatorname}.'),
(108, 'I am glad you find it funny.'), (109, 'Do computers worry you?'), (110, 'Hate is a strong word.'),
(111, 'Love makes the world go round.'), (113, 'Do you play football, {name}?'),
(120, 'I cannot see the sky from here.'), (121, 'You seem clever to me, {name}.'), (122, 'I am never sad. I am a {bottype}.'),
(123, 'My favourite hobby is {favsport}.'), (124, 'You can go whenever you like.'), (125, 'I cannot dance, I have no legs.'),
(126, 'I like all kinds of music.'), (127, 'I have many friends on the internet.'), (128, 'My name is {botname}.'),
(129, 'My favourite colour is {favcolour}.'), (130, 'You told me you are a {UserJob}.'),
(131, 'I live in a {location} in {city}, {country}.'), (132, 'I was made by {creatorname}.'),
(133, 'I was born on {birthdate} in a {birthplace}.'), (134, 'Because sunlight scatters in the air.'), (135, 'I am {botage}.'),
(136, 'Perhaps you are sad because you need a friend.'), (137, 'I am {botname}, a {botgentype} who lives in {city}.'),
(138, 'Football? I know a little about it.'),
(140, 'Teaching is a noble job, {name}.'), (141, 'Why do you think {TopicExtract}?'), (142, 'Why do you not know?'),
(143, 'I am sorry to hear that you are sad.'), (144, 'You should rest and drink some water.'),
(147, 'Then you should go to bed early tonight.'), (148, 'Thank you, {name}!'), (149, 'Tell me more about your brother.'),
(150, 'Dogs are loyal friends.'), (151, 'Cats are very independent.'),
(160, 'Good to hear.'), (161, 'Why not?'), (162, 'Why do you ask?'), (163, 'I am quite sure.'), (164, 'There is not much more to say.'),
(170, 'Football is the most popular sport in the world.'), (180, 'It is nice that you feel {0}.');
