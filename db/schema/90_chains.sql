-- The chains whose definition folders ship in runtime/xml/<chain code>
INSERT IGNORE INTO ITMBST (BST_SYA_CD, BST_BST_NM, BST_DATA_KBN, BST_FIL_NUM2, BST_DEL_F) VALUES
  ('4540000000001', 'サンプルストア', '0', 0, 0),
  ('4540000000002', 'BMSマート', '0', 2, 0);
