CREATE TABLE MemberInfo1 (nickname TEXT, touxiang TEXT);
