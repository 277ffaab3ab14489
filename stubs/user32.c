/* 代用品: Windows の user32.dll（MoveWindow だけ）。ここには動かすウィンドウマネージャーがないので成功を返すだけ。 */
int MoveWindow(long hWnd, int x, int y, int width, int height, int repaint) { return 1; }
