CREATE TABLE data (part TEXT, name TEXT, des TEXT, link TEXT);
