-- Fixed codes and settings the programs expect (no sample data).
INSERT INTO s_universal_code (code_kind, code_num, code_name) VALUES
  (1, 1, '国内仕入先'), (1, 2, '国内社内'), (1, 3, '補充'),                     -- order divisions
  (2, 1, '入庫'), (2, 2, '出庫'), (2, 3, '棚入'), (2, 4, '棚出'), (2, 9, '調整'), -- t_io.io_div
  (99, 1, '情報'), (99, 2, '警告'), (99, 3, 'エラー'), (99, 4, '確認'),         -- l_log.log_div (enum LogDiv)
  (99, 5, 'ログイン/アウト'), (99, 6, '画面起動'), (99, 7, '画面終了'), (99, 8, 'データ登録'),
  (99, 9, 'ファイル出力'), (99, 10, '印刷'), (99, 11, 'バッチ');
INSERT INTO s_preference (pref_key, pref_value) VALUES
  ('ARR_LOCA', '19999999999'), ('SHIP_LOCA', '19899999999'),
  ('UPDATE_CLOSING_DATE', '20'), ('UPDATE_SPAN_MONTH', '2'), ('UPDATE_KEEP_LOG_MONTH', '6');
INSERT INTO s_number (num_key, num_value) VALUES ('PICKING_NO', 0);
-- The administrator for the first login (user_level 2 = system administrator).
INSERT INTO m_user (user_id, user_name, user_level, password) VALUES ('admin', '管理者', 2, 'admin');
