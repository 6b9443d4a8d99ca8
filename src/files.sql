-- The table `files` of the GED database: folders (mime 'directory') and the files sent into
-- them. The folder of id 1 is the root; its children are the top-level folders.
CREATE TABLE files (
  id INT UNSIGNED NOT NULL AUTO_INCREMENT PRIMARY KEY,
  parent_id INT UNSIGNED NOT NULL,
  name VARCHAR(255) NOT NULL,
  content LONGBLOB,
  size INT UNSIGNED NOT NULL DEFAULT 0,
  mime VARCHAR(255) NOT NULL,
  mtime INT UNSIGNED NOT NULL DEFAULT 0
);

INSERT INTO files (id, parent_id, name, mime) VALUES (1, 0, 'WinGed', 'directory');
