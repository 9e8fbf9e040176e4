<!-- Stand-in for the image board's thread page read by GetHinanNEW, code 1: lines 0-100 are the page head that
     the parser skips, then the opening post and the replies, one line each (a "blockquote" line; the first is the opening post; a new reply is a line appended at the end). Shift_JIS. -->
<html><head>
<meta http-equiv="Content-Type" content="text/html; charset=Shift_JIS">
<title>テストスレ</title>
</head><body>































































































<blockquote>スレ本文です</blockquote>
<blockquote>一つめのレス</blockquote>
<br><a href="src/103.png" target=_blank>103.png</a>&nbsp;<blockquote>画像のレス</blockquote>
<blockquote><font color="#789922">&gt;一つめのレス</font><br>そうだね&#45;1</blockquote>
<blockquote>鏡はこちら http://example.org:8080/live</blockquote>
