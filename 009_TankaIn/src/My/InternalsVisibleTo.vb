' テスト(tests/TankaGoodsTests.vb)がフォームのコントロールを操作するため
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Tests")>
