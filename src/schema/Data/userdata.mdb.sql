-- Each site of the product/site list (WEB.mdb tb_wangzhan) keeps its saved rules in a table named
-- Fmt_ plus its customer number (客户序号), of the layout below; Fmt_1 is site 1's.
CREATE TABLE logs (title TEXT, gather TEXT, addtime DATETIME);
CREATE TABLE Fmt_1 (title_rule TEXT, content_rule TEXT, indexoption TEXT, indexformat TEXT, listoption TEXT, listformat TEXT, indexoptionsuper INTEGER,
  emule_rule TEXT, other_rule TEXT, date_rule TEXT, imgurl_rule TEXT, sbody_rule TEXT, ebody_rule TEXT, f_rule TEXT, dbo_rule TEXT, login_open INTEGER,
  login_readme TEXT, Post_url TEXT, Post_data TEXT, login_check TEXT, module1_option TEXT, module2_option TEXT, module3_option TEXT, module4_option TEXT,
  module5_option TEXT, module6_option TEXT, module7_option TEXT, module8_option TEXT, Itemlist_start TEXT, Itemlist_end TEXT, rootmenu_start TEXT,
  rootmenu_end TEXT, visitmenu_start TEXT, visitmenu_end TEXT, favormenu_start TEXT, favormenu_end TEXT, foldername_start TEXT, foldername_end TEXT,
  Fullurl_rule TEXT, listurl_rule TEXT, visiturl_rule TEXT);
