Public Class RandomOrder(Of T)
    '배열의 요소를 무작위 순서로 재배치하기 위한 클래스
    '
    'Class   :   RandomOrder(Of T)
    'Function:   GetRandomArray(srcArray() As T)
    'Return  :   랜덤 순서로 재배치한 새 배열
    '


    ' 난수 발생 클래스 선언
    Private _rnd As Random

    ' 클래스 생성자
    Public Sub New()
        ' 난수 발생기 생성
        _rnd = New Random(DateTime.UtcNow.Millisecond)
    End Sub

    '입력받은 배열에 대하여 무작위 순서로 재배치하여 리턴한다.
    Public Function GetRandomArray(ByVal srcArray() As T) As T()
        ' 변수 선언 및 할당
        Dim size As Integer = srcArray.Length
        ' max is the last index not yet settled; slots above it already hold their final values.
        Dim max As Integer = size - 1
        ' An empty source gives a zero-length copy, and the loop below never runs.
        Dim retArray(size - 1) As T

        ' 입력받은 값 복사
        srcArray.CopyTo(retArray, 0)

        ' 무작위 순서로 재배치
        Dim currentPoint As Integer = 0 ' 현재 위치
        Dim i As Integer

        ' Picking from 0..max and then shrinking max makes every order equally likely; 3 items
        ' give 3*2*1 = 6 orders.
        For i = 0 To size - 1

            ' 0~max 값 사이에서 난수를 발생시킨다.
            currentPoint = _rnd.Next(0, max + 1)

            ' 교환
            Swap(retArray, currentPoint, max)

            ' 최대값을 1 감소
            max = max - 1
        Next

        ' 계산 종료. 결과 리턴
        Return retArray

    End Function

    ' 배열의 교환
    Private Shared Sub Swap(ByVal portArray() As T, ByVal currentPoint As Integer, ByVal currentMaxPoint As Integer)

        ' portArray의 currentPoint번째 값과 portArray의 currnetMaxPoint번째 값을 교환한다.

        Dim tempValue As T 'swap을 위한 임시 변수
        ' When currentPoint equals the max index, this leaves the element in place.
        tempValue = portArray(currentPoint)
        portArray(currentPoint) = portArray(currentMaxPoint)
        portArray(currentMaxPoint) = tempValue

    End Sub
End Class

Public Class StringArrayRandomOrder
    Inherits RandomOrder(Of String)
End Class
